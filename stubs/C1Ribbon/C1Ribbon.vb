' Stand-in for ComponentOne C1Ribbon: C1StatusBar over StatusStrip, ribbon items over ToolStrip items.
Imports System.ComponentModel

Namespace C1.Win.C1Ribbon

    Public Enum VisualStyle
        Custom = 0
        Office2007Blue = 1
        Office2007Silver = 2
        Office2007Black = 3
        Office2010Blue = 4
        Office2010Silver = 5
        Office2010Black = 6
        Windows7 = 7
    End Enum

    ' An item of a ribbon bar; each shows itself through one ToolStrip item.
    Public MustInherit Class RibbonItem
        Inherits Component

        Private _smallImage As Image
        Private _largeImage As Image
        Public Property OwnerDraw As Boolean

        Public Event Click As EventHandler

        Friend MustOverride ReadOnly Property Item As ToolStripItem

        Protected Sub Wire()
            AddHandler Item.Click, Sub(s, e) OnClick(e)
        End Sub

        Protected Overridable Sub OnClick(ByVal e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        Public Property Name As String
            Get
                Return Item.Name
            End Get
            Set(ByVal value As String)
                Item.Name = value
            End Set
        End Property

        Public Overridable Property Text As String
            Get
                Return Item.Text
            End Get
            Set(ByVal value As String)
                Item.Text = value
            End Set
        End Property

        Public Property ToolTip As String
            Get
                Return Item.ToolTipText
            End Get
            Set(ByVal value As String)
                Item.ToolTipText = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Item.Available
            End Get
            Set(ByVal value As Boolean)
                Item.Available = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return Item.Enabled
            End Get
            Set(ByVal value As Boolean)
                Item.Enabled = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return Item.Width
            End Get
            Set(ByVal value As Integer)
                Item.AutoSize = False
                Item.Width = value
            End Set
        End Property

        Public Property Font As Font
            Get
                Return Item.Font
            End Get
            Set(ByVal value As Font)
                Item.Font = value
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return Item.BackColor
            End Get
            Set(ByVal value As Color)
                Item.BackColor = value
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return _smallImage
            End Get
            Set(ByVal value As Image)
                _smallImage = value
                Item.Image = If(value, _largeImage)
            End Set
        End Property

        Public Property LargeImage As Image
            Get
                Return _largeImage
            End Get
            Set(ByVal value As Image)
                _largeImage = value
                If _smallImage Is Nothing Then Item.Image = value
            End Set
        End Property
    End Class

    Public Class RibbonButton
        Inherits RibbonItem
        Private ReadOnly _button As New ToolStripButton
        Public Property RepeatPressInterval As Integer

        Public Sub New()
            _button.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Wire()
        End Sub

        Friend Overrides ReadOnly Property Item As ToolStripItem
            Get
                Return _button
            End Get
        End Property
    End Class

    Public Class RibbonToggleButton
        Inherits RibbonItem
        Private ReadOnly _button As New ToolStripButton With {.CheckOnClick = True}

        Public Sub New()
            _button.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Wire()
        End Sub

        Friend Overrides ReadOnly Property Item As ToolStripItem
            Get
                Return _button
            End Get
        End Property

        Public Property Pressed As Boolean
            Get
                Return _button.Checked
            End Get
            Set(ByVal value As Boolean)
                _button.Checked = value
            End Set
        End Property
    End Class

    Public Class RibbonLabel
        Inherits RibbonItem
        Private ReadOnly _label As New ToolStripStatusLabel
        Private _min, _max As Integer

        Public Sub New()
            Wire()
        End Sub

        Friend Overrides ReadOnly Property Item As ToolStripItem
            Get
                Return _label
            End Get
        End Property

        Public Property MinTextWidth As Integer
            Get
                Return _min
            End Get
            Set(ByVal value As Integer)
                _min = value
                FitWidth()
            End Set
        End Property

        Public Property MaxTextWidth As Integer
            Get
                Return _max
            End Get
            Set(ByVal value As Integer)
                _max = value
                FitWidth()
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
                FitWidth()
            End Set
        End Property

        ' Text width kept between MinTextWidth and MaxTextWidth where they are set.
        Private Sub FitWidth()
            If _min <= 0 AndAlso _max <= 0 Then Return
            Dim w As Integer = TextRenderer.MeasureText(If(_label.Text, ""), _label.Font).Width
            If _min > 0 Then w = Math.Max(w, _min)
            If _max > 0 AndAlso _max >= _min Then w = Math.Min(w, Math.Max(_max, _min))
            _label.AutoSize = False
            _label.Width = w + _label.Padding.Horizontal
        End Sub
    End Class

    Public Class RibbonSeparator
        Inherits RibbonItem
        Private ReadOnly _sep As New ToolStripSeparator

        Friend Overrides ReadOnly Property Item As ToolStripItem
            Get
                Return _sep
            End Get
        End Property
    End Class

    Public Class RibbonItemCollection
        Implements IEnumerable
        Private ReadOnly _list As New List(Of RibbonItem)
        Friend Event Changed As EventHandler

        Default Public ReadOnly Property Item(ByVal index As Integer) As RibbonItem
            Get
                Return _list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Sub Add(ByVal item As RibbonItem)
            _list.Add(item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub AddRange(ByVal items As RibbonItem())
            _list.AddRange(items)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub Remove(ByVal item As RibbonItem)
            _list.Remove(item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub Clear()
            _list.Clear()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Function Contains(ByVal item As RibbonItem) As Boolean
            Return _list.Contains(item)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class RibbonMenu
        Inherits RibbonItem
        Private ReadOnly _button As New ToolStripDropDownButton
        Private ReadOnly _items As New RibbonItemCollection

        Public Sub New()
            AddHandler _items.Changed, Sub(s, e) Rebuild()
            Wire()
        End Sub

        Friend Overrides ReadOnly Property Item As ToolStripItem
            Get
                Return _button
            End Get
        End Property

        Public ReadOnly Property Items As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property

        Private Sub Rebuild()
            _button.DropDownItems.Clear()
            For Each it As RibbonItem In _items
                _button.DropDownItems.Add(it.Item)
            Next
        End Sub
    End Class

    Public Class RibbonTrackBar
        Inherits RibbonItem
        Private ReadOnly _bar As New TrackBar With {.AutoSize = False, .Height = 22, .Width = 100, .TickStyle = TickStyle.None}
        Private ReadOnly _host As ToolStripControlHost

        Public Event ValueChanged As EventHandler
        Public Event Scroll As EventHandler
        Public Event MouseUp As MouseEventHandler

        Public Sub New()
            _host = New ToolStripControlHost(_bar)
            ' Mono's finalizer would dispose the track bar on its own thread: only Dispose does.
            GC.SuppressFinalize(_host)
            ' A value set while its status bar initialises (the designer's) raises no ValueChanged.
            AddHandler _bar.ValueChanged, Sub(s, e) If Not (TypeOf _host.Owner Is C1StatusBar AndAlso CType(_host.Owner, C1StatusBar).Initializing) Then RaiseEvent ValueChanged(Me, e)
            AddHandler _bar.Scroll, Sub(s, e) RaiseEvent Scroll(Me, e)
            AddHandler _bar.MouseUp, Sub(s, e) RaiseEvent MouseUp(Me, e)
            Wire()
        End Sub

        Friend Overrides ReadOnly Property Item As ToolStripItem
            Get
                Return _host
            End Get
        End Property

        Public Property Value As Integer
            Get
                Return _bar.Value
            End Get
            Set(ByVal value As Integer)
                _bar.Value = Math.Max(_bar.Minimum, Math.Min(_bar.Maximum, value))
            End Set
        End Property

        Public Property Minimum As Integer
            Get
                Return _bar.Minimum
            End Get
            Set(ByVal value As Integer)
                _bar.Minimum = value
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _bar.Maximum
            End Get
            Set(ByVal value As Integer)
                _bar.Maximum = value
            End Set
        End Property

        Public Property StepFrequency As Integer
            Get
                Return _bar.SmallChange
            End Get
            Set(ByVal value As Integer)
                _bar.SmallChange = Math.Max(1, value)
                _bar.LargeChange = Math.Max(1, value)
            End Set
        End Property

        Public Property TickFrequency As Integer
            Get
                Return _bar.TickFrequency
            End Get
            Set(ByVal value As Integer)
                _bar.TickFrequency = value
                _bar.TickStyle = If(value > 0, TickStyle.BottomRight, TickStyle.None)
            End Set
        End Property
    End Class

    ' Hosts a control in a ribbon bar; OnPaint and OnClick follow the hosted control's painting and clicks.
    Public Class RibbonControlHost
        Inherits RibbonItem
        Private ReadOnly _host As ToolStripControlHost

        Public Sub New(ByVal control As Control)
            _host = New ToolStripControlHost(control)
            GC.SuppressFinalize(_host)
            AddHandler control.Paint, Sub(s, e) OnPaint(e)
            AddHandler control.Click, Sub(s, e) OnClick(e)
        End Sub

        Friend Overrides ReadOnly Property Item As ToolStripItem
            Get
                Return _host
            End Get
        End Property

        Protected Overridable Sub OnPaint(ByVal e As PaintEventArgs)
        End Sub
    End Class

    ' The status bar: left pane items, then a spring, then right pane items.
    Public Class C1StatusBar
        Inherits StatusStrip
        Implements ISupportInitialize

        Private ReadOnly _left As New RibbonItemCollection
        Private ReadOnly _right As New RibbonItemCollection
        Private ReadOnly _spring As New ToolStripStatusLabel With {.Spring = True}
        ''' <summary>
        ''' Only stored: the bar is drawn the same whatever the value, while in C1Ribbon the visual
        ''' style sets the bar's colour scheme.
        ''' </summary>
        Public Property VisualStyle As VisualStyle
        Friend Initializing As Boolean

        Public Sub New()
            AddHandler _left.Changed, Sub(s, e) Rebuild()
            AddHandler _right.Changed, Sub(s, e) Rebuild()
            Items.Add(_spring)
        End Sub

        Public ReadOnly Property LeftPaneItems As RibbonItemCollection
            Get
                Return _left
            End Get
        End Property

        Public ReadOnly Property RightPaneItems As RibbonItemCollection
            Get
                Return _right
            End Get
        End Property

        Public Function GetItemBounds(ByVal item As RibbonItem) As Rectangle
            Return item.Item.Bounds
        End Function

        Public Function GetBarControl() As Control
            Return Me
        End Function

        Private Sub Rebuild()
            SuspendLayout()
            Items.Clear()
            For Each it As RibbonItem In _left
                Items.Add(it.Item)
            Next
            Items.Add(_spring)
            For Each it As RibbonItem In _right
                Items.Add(it.Item)
            Next
            ResumeLayout()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            Initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Initializing = False
        End Sub
    End Class

End Namespace
