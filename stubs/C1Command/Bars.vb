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
            ResumeLayout()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            _border.Paint(e.Graphics, ClientRectangle)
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

    ' A docking area for toolbars and tabs: a panel.
    Public Class C1CommandDock
        Inherits Panel
        Implements ISupportInitialize

        Public Property Id As Integer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
