' Stand-in for ComponentOne C1Command: the toolbar, main menu and command dock over their WinForms twins.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Class ToolBarBorder
        Private ReadOnly _bar As Control
        Private _width As Integer
        Public Property LeftEdge As Boolean = True
        Public Property RightEdge As Boolean = True
        Public Property TopEdge As Boolean = True
        Public Property BottomEdge As Boolean = True
        Public Property Color As Color = SystemColors.ControlDark

        Friend Sub New(ByVal bar As Control)
            _bar = bar
        End Sub

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(ByVal value As Integer)
                _width = value
                _bar.Invalidate()
            End Set
        End Property

        Friend Sub Paint(ByVal g As Graphics, ByVal r As Rectangle)
            If _width <= 0 Then Return
            Using p As New Pen(Color, _width)
                Dim h As Integer = _width \ 2
                If TopEdge Then g.DrawLine(p, r.Left, r.Top + h, r.Right, r.Top + h)
                If BottomEdge Then g.DrawLine(p, r.Left, r.Bottom - 1 - h, r.Right, r.Bottom - 1 - h)
                If LeftEdge Then g.DrawLine(p, r.Left + h, r.Top, r.Left + h, r.Bottom)
                If RightEdge Then g.DrawLine(p, r.Right - 1 - h, r.Top, r.Right - 1 - h, r.Bottom)
            End Using
        End Sub
    End Class

    Public Class C1ToolBar
        Inherits ToolStrip

        Private ReadOnly _links As C1CommandLinks
        Private ReadOnly _border As ToolBarBorder

        Public Property CommandHolder As C1CommandHolder
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle
        Public Property BackHiColor As Color

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
            _links = New C1CommandLinks(Me)
            _border = New ToolBarBorder(Me)
            GripStyle = ToolStripGripStyle.Hidden
            Renderer = New BarRenderer
            AddHandler _links.ListChanged, Sub(s, e) LinksChanged()
        End Sub

        Public ReadOnly Property CommandLinks As C1CommandLinks
            Get
                Return _links
            End Get
        End Property

        Public ReadOnly Property Border As ToolBarBorder
            Get
                Return _border
            End Get
        End Property

        Public Property Movable As Boolean
            Get
                Return GripStyle = ToolStripGripStyle.Visible
            End Get
            Set(ByVal value As Boolean)
                GripStyle = If(value, ToolStripGripStyle.Visible, ToolStripGripStyle.Hidden)
            End Set
        End Property

        Public Property Wrap As Boolean
            Get
                Return LayoutStyle = ToolStripLayoutStyle.Flow
            End Get
            Set(ByVal value As Boolean)
                LayoutStyle = If(value, ToolStripLayoutStyle.Flow, ToolStripLayoutStyle.StackWithOverflow)
            End Set
        End Property

        Public Property ShowToolTips As Boolean
            Get
                Return ShowItemToolTips
            End Get
            Set(ByVal value As Boolean)
                ShowItemToolTips = value
            End Set
        End Property

        ' Until the bar has a window, changes to its links are gathered and shown when it gets one.
        Private _pending As Boolean

        Private Sub LinksChanged()
            If IsHandleCreated Then Rebuild() Else _pending = True
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            If _pending Then
                _pending = False
                Rebuild()
            End If
            MyBase.OnHandleCreated(e)
        End Sub

        Private Sub Rebuild()
            SuspendLayout()
            LinkItems.Clear(Items)
            Items.AddRange(LinkItems.Build(_links, False))
            ' The items show as the bar lays them out (Compact) once they are on it; the dock chooses again.
            For Each it As ToolStripItem In Items
                Dim link As C1CommandLink = TryCast(it.Tag, C1CommandLink)
                If link IsNot Nothing Then link.ApplyTo(it)
            Next
            ChosenForRoom = -1
            ResumeLayout()
            If Parent IsNot Nothing Then Parent.PerformLayout()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            _border.Paint(e.Graphics, ClientRectangle)
        End Sub

        ' The width of the bar's shown items on one line.
        Friend Function LineWidth() As Integer
            Dim w As Integer = Padding.Horizontal + If(GripStyle = ToolStripGripStyle.Visible, GripRectangle.Width, 0)
            For Each it As ToolStripItem In Items
                If it.Available Then w += it.GetPreferredSize(Size.Empty).Width + it.Margin.Horizontal
            Next
            Return w
        End Function

        ' Buttons whose picture is a blank placeholder show their command's text, unless the bar is then
        ' too long for its dock: they keep the picture's size, framed, with the text as their tooltip.
        Friend ReadOnly Property Compact As Boolean
            Get
                Return _compact
            End Get
        End Property

        Private _compact As Boolean
        ' The room the dock last gave the bar when it chose between text and pictures.
        Friend ChosenForRoom As Integer = -1

        Friend Sub SetCompact(ByVal value As Boolean)
            If _compact = value Then Return
            _compact = value
            For Each it As ToolStripItem In Items
                Dim link As C1CommandLink = TryCast(it.Tag, C1CommandLink)
                If link IsNot Nothing Then link.ApplyTo(it)
            Next
        End Sub

        ' Draws a frame round the buttons that show a blank placeholder picture, so that they are seen.
        Private Class BarRenderer
            Inherits ToolStripProfessionalRenderer

            Protected Overrides Sub OnRenderButtonBackground(ByVal e As ToolStripItemRenderEventArgs)
                MyBase.OnRenderButtonBackground(e)
                Dim link As C1CommandLink = TryCast(e.Item.Tag, C1CommandLink)
                If link IsNot Nothing AndAlso link.ShowsBlankPicture(e.Item) Then
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, 1, 1, e.Item.Width - 3, e.Item.Height - 3)
                End If
            End Sub
        End Class

        ' Whether the bar itself is shown (Visible also reads False while its window is hidden); its dock lays it out.
        Friend Shown As Boolean = True

        Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
            Shown = value
            MyBase.SetVisibleCore(value)
            If Parent IsNot Nothing Then Parent.PerformLayout()
        End Sub
    End Class

    Public Class C1MainMenu
        Inherits MenuStrip

        Private ReadOnly _links As C1CommandLinks

        Public Property CommandHolder As C1CommandHolder
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle

        Public Sub New()
            _links = New C1CommandLinks(Me)
            AddHandler _links.ListChanged, Sub(s, e) LinksChanged()
        End Sub

        Public ReadOnly Property CommandLinks As C1CommandLinks
            Get
                Return _links
            End Get
        End Property

        Public Property ShowToolTips As Boolean
            Get
                Return ShowItemToolTips
            End Get
            Set(ByVal value As Boolean)
                ShowItemToolTips = value
            End Set
        End Property

        ' Until the bar has a window, changes to its links are gathered and shown when it gets one.
        Private _pending As Boolean

        Private Sub LinksChanged()
            If IsHandleCreated Then Rebuild() Else _pending = True
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            If _pending Then
                _pending = False
                Rebuild()
            End If
            MyBase.OnHandleCreated(e)
        End Sub

        Private Sub Rebuild()
            SuspendLayout()
            LinkItems.Clear(Items)
            Items.AddRange(LinkItems.Build(_links, True))
            ResumeLayout()
        End Sub
    End Class

    ' A docking area for toolbars and tabs: a panel at the top of its container that lays its toolbars out in
    ' rows, one row for each place (Top) they were given, left to right, and takes the height of its rows.
    Public Class C1CommandDock
        Inherits Panel
        Implements ISupportInitialize

        Public Property Id As Integer

        Public Sub New()
            Dock = DockStyle.Top
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            If TypeOf e.Control Is C1ToolBar Then e.Control.Dock = DockStyle.None
            MyBase.OnControlAdded(e)
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim bars As List(Of C1ToolBar) = Controls.OfType(Of C1ToolBar)().ToList()
            If bars.Count = 0 Then Return
            Dim shown As List(Of C1ToolBar) = bars.Where(Function(b) b.Shown).OrderBy(Function(b) b.Top).ThenBy(Function(b) b.Left).ToList()
            Dim y As Integer = 0, x As Integer = 0, rowHeight As Integer = 0, place As Integer = Integer.MinValue
            For Each b As C1ToolBar In shown
                If b.Top <> place AndAlso place <> Integer.MinValue Then
                    y += rowHeight
                    x = 0
                    rowHeight = 0
                End If
                place = b.Top
                Dim room As Integer = Math.Max(ClientSize.Width - x, 0)
                If b.ChosenForRoom <> room Then
                    b.ChosenForRoom = room
                    b.SetCompact(False)
                    If b.LineWidth() > room Then b.SetCompact(True)
                End If
                Dim w As Integer = Math.Min(b.LineWidth(), room)
                b.AutoSize = False
                b.SetBounds(x, y, w, b.PreferredSize.Height)
                b.PerformLayout()
                x += w
                rowHeight = Math.Max(rowHeight, b.Height)
            Next
            Height = y + rowHeight
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
