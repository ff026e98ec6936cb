' Stand-in for ComponentOne C1Command: commands, links, menus and the command holder, shown through ToolStrip items.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Class ClickEventArgs
        Inherits EventArgs
        Public ReadOnly CallerLink As C1CommandLink
        Public Sub New(ByVal callerLink As C1CommandLink)
            Me.CallerLink = callerLink
        End Sub
    End Class

    Public Delegate Sub ClickEventHandler(ByVal sender As Object, ByVal e As ClickEventArgs)

    Public Class C1Command
        Inherits Component

        Private _text As String = ""
        Private _image As Image
        Private _enabled As Boolean = True
        Private _visible As Boolean = True
        Private _checked As Boolean
        Private _pressed As Boolean
        Private _shortcut As Shortcut = Shortcut.None
        Private _shortcutText As String = ""
        Private _toolTipText As String = ""
        ' The ToolStrip items that show this command now.
        Friend ReadOnly Items As New List(Of ToolStripItem)

        Public Property Name As String = ""
        Public Property UserData As Object
        ''' <summary>
        ''' In this stub ImageIndex is only stored and nothing reads it, so a command's item shows
        ''' just the picture set through Image; in C1Command an ImageIndex picks a picture from the
        ''' command holder's image list.
        ''' </summary>
        Public Property ImageIndex As Integer = -1
        Public Property ShowTextAsToolTip As Boolean = True
        Public Property C1ContextMenu As C1ContextMenu

        Public Event Click As ClickEventHandler
        Public Event VisibleChanged As EventHandler
        Public Event EnabledChanged As EventHandler
        Public Event CheckedChanged As EventHandler

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = If(value, "")
                UpdateItems()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(ByVal value As Image)
                _image = value
                UpdateItems()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                If _enabled = value Then Return
                _enabled = value
                UpdateItems()
                RaiseEvent EnabledChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                If _visible = value Then Return
                _visible = value
                UpdateItems()
                RaiseEvent VisibleChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal value As Boolean)
                If _checked = value Then Return
                _checked = value
                UpdateItems()
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Pressed As Boolean
            Get
                Return _pressed
            End Get
            Set(ByVal value As Boolean)
                If _pressed = value Then Return
                _pressed = value
                UpdateItems()
            End Set
        End Property

        Public Property Shortcut As Shortcut
            Get
                Return _shortcut
            End Get
            Set(ByVal value As Shortcut)
                _shortcut = value
                UpdateItems()
            End Set
        End Property

        Public Property ShortcutText As String
            Get
                Return _shortcutText
            End Get
            Set(ByVal value As String)
                _shortcutText = If(value, "")
                UpdateItems()
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return _toolTipText
            End Get
            Set(ByVal value As String)
                _toolTipText = If(value, "")
                UpdateItems()
            End Set
        End Property

        Public Sub PerformClick()
            OnClick(New ClickEventArgs(Nothing))
        End Sub

        Protected Overridable Sub OnClick(ByVal e As ClickEventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        Friend Sub Invoke(ByVal link As C1CommandLink)
            If Not _enabled Then Return
            OnClick(New ClickEventArgs(link))
        End Sub

        Friend Sub UpdateItems()
            For Each it As ToolStripItem In Items.ToArray()
                Dim link As C1CommandLink = TryCast(it.Tag, C1CommandLink)
                If link IsNot Nothing Then link.ApplyTo(it)
            Next
        End Sub

        ' The ToolStrip item that shows this command through a link; inMenu gives a menu item, otherwise a toolbar item.
        Friend Overridable Function CreateItem(ByVal link As C1CommandLink, ByVal inMenu As Boolean) As ToolStripItem
            Dim it As ToolStripItem
            If inMenu Then
                it = New ToolStripMenuItem
            Else
                it = New ToolStripButton
            End If
            AddHandler it.Click, Sub(s, e) Invoke(link)
            Return it
        End Function
    End Class

    ' A command that hosts a control (a panel, a text box) in a toolbar or menu.
    Public Class C1CommandControl
        Inherits C1Command

        Private _control As Control
        ' The control's own size, which its item on a bar keeps.
        Private _size As Size

        ' A control given after the bars were built takes the place of the plain button showing the command.
        Public Property Control As Control
            Get
                Return _control
            End Get
            Set(ByVal value As Control)
                If _control Is value Then Return
                _control = value
                If value IsNot Nothing Then _size = value.Size
                For Each it As ToolStripItem In Items.ToArray()
                    Dim link As C1CommandLink = TryCast(it.Tag, C1CommandLink)
                    If link IsNot Nothing Then link.Changed()
                Next
            End Set
        End Property

        Friend Overrides Function CreateItem(ByVal link As C1CommandLink, ByVal inMenu As Boolean) As ToolStripItem
            If Control Is Nothing Then Return MyBase.CreateItem(link, inMenu)
            If Control.Parent IsNot Nothing Then Control.Parent.Controls.Remove(Control)
            ' A control kept hidden on its form until then is shown by its command.
            Control.Visible = True
            Dim host As New ControlHost(Control, _size)
            ' Mono's finalizer would dispose the shown control on its own thread: only Dispose does.
            GC.SuppressFinalize(host)
            Return host
        End Function
    End Class

    ' The item of a hosted control: it keeps the control's own size (Mono measures a user control that holds
    ' a filling child as empty).
    Friend Class ControlHost
        Inherits ToolStripControlHost

        Private ReadOnly _size As Size

        Friend Sub New(ByVal c As Control, ByVal size As Size)
            MyBase.New(c)
            _size = size
        End Sub

        Public Overrides Function GetPreferredSize(ByVal constrainingSize As Size) As Size
            If _size.IsEmpty Then Return MyBase.GetPreferredSize(constrainingSize)
            Return _size
        End Function
    End Class

    Public Class C1CommandMenu
        Inherits C1Command

        Private ReadOnly _links As C1CommandLinks

        ''' <summary>
        ''' VisualStyle and VisualStyleBase are only stored here, and the items keep the look of the
        ''' WinForms ToolStrip renderers; in C1Command the visual style sets how the menu is drawn.
        ''' </summary>
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle
        ''' <summary>
        ''' HideNonRecentLinks is only stored in this stub, and every link with a command always
        ''' gets an item; in C1Command a menu with this set hides the links that were not used
        ''' recently until the menu is expanded.
        ''' </summary>
        Public Property HideNonRecentLinks As Boolean
        Public Property ShowToolTips As Boolean = True
        Public Property LargeMenuDisplay As LargeMenuDisplayEnum
        Public Property DropDown As Boolean

        Public Event Popup As EventHandler
        Public Event Closed As EventHandler

        Public Sub New()
            _links = New C1CommandLinks(Me)
            AddHandler _links.ListChanged,
                Sub(s, e)
                    ' A drop-down is filled again as it opens; only one that is open now is refilled here.
                    For Each it As ToolStripDropDownItem In Items.OfType(Of ToolStripDropDownItem)().ToArray()
                        If it.Pressed Then FillDropDown(it.DropDownItems)
                    Next
                End Sub
        End Sub

        Public ReadOnly Property CommandLinks As C1CommandLinks
            Get
                Return _links
            End Get
        End Property

        Friend Sub RaisePopup()
            RaiseEvent Popup(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseClosed()
            RaiseEvent Closed(Me, EventArgs.Empty)
        End Sub

        ' Fills a drop-down with one item for each link (and a separator before each delimited one).
        Friend Sub FillDropDown(ByVal items As ToolStripItemCollection)
            LinkItems.Clear(items)
            items.AddRange(LinkItems.Build(_links, True))
        End Sub

        Friend Overrides Function CreateItem(ByVal link As C1CommandLink, ByVal inMenu As Boolean) As ToolStripItem
            Dim it As ToolStripDropDownItem
            If inMenu Then
                it = New ToolStripMenuItem
            Else
                it = New ToolStripDropDownButton
            End If
            FillDropDown(it.DropDownItems)
            AddHandler it.DropDownOpening,
                Sub(s, e)
                    RaisePopup()
                    FillDropDown(it.DropDownItems)
                End Sub
            AddHandler it.DropDownClosed, Sub(s, e) RaiseClosed()
            AddHandler it.Click, Sub(s, e) If Me.CommandLinks.Count = 0 Then Invoke(link)
            Return it
        End Function
    End Class

    Public Class C1ContextMenu
        Inherits C1CommandMenu

        ' Shows the menu's links as a context menu at a point of the control.
        Public Sub ShowContextMenu(ByVal control As Control, ByVal pos As Point)
            Dim strip As New ContextMenuStrip
            strip.ShowItemToolTips = ShowToolTips
            RaisePopup()
            FillDropDown(strip.Items)
            AddHandler strip.Closed,
                Sub(s, e)
                    RaiseClosed()
                    LinkItems.Release(strip.Items)
                End Sub
            strip.Show(control, pos)
        End Sub
    End Class

    Public Class C1CommandLink
        Inherits Component

        Private _command As C1Command
        Private _text As String
        Private _toolTipText As String = ""
        Private _delimiter As Boolean
        Private _sortOrder As Integer
        Private _buttonLook As ButtonLookFlags = ButtonLookFlags.Default
        ' The menu, context menu, toolbar or main menu whose links hold this one.
        Public Property Owner As Object
        ''' <summary>
        ''' OwnerDraw is only stored here, and the link's item is always drawn by its ToolStrip
        ''' renderer; in C1Command an owner-drawn link is drawn by the program's own handlers rather
        ''' than by the menu or bar.
        ''' </summary>
        Public Property OwnerDraw As Boolean
        Friend ShownItem As ToolStripItem

        Public Sub New()
        End Sub

        Public Sub New(ByVal command As C1Command)
            _command = command
        End Sub

        Public Property Command As C1Command
            Get
                Return _command
            End Get
            Set(ByVal value As C1Command)
                _command = value
                Changed()
            End Set
        End Property

        ' The link's own text, or the command's.
        Public Property Text As String
            Get
                If _text Is Nothing Then Return If(_command Is Nothing, "", _command.Text)
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
                If ShownItem IsNot Nothing Then ApplyTo(ShownItem)
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return _toolTipText
            End Get
            Set(ByVal value As String)
                _toolTipText = If(value, "")
                If ShownItem IsNot Nothing Then ApplyTo(ShownItem)
            End Set
        End Property

        Public Property Delimiter As Boolean
            Get
                Return _delimiter
            End Get
            Set(ByVal value As Boolean)
                _delimiter = value
                Changed()
            End Set
        End Property

        Public Property SortOrder As Integer
            Get
                Return _sortOrder
            End Get
            Set(ByVal value As Integer)
                _sortOrder = value
                Changed()
            End Set
        End Property

        Public Property ButtonLook As ButtonLookFlags
            Get
                Return _buttonLook
            End Get
            Set(ByVal value As ButtonLookFlags)
                _buttonLook = value
                If ShownItem IsNot Nothing Then ApplyTo(ShownItem)
            End Set
        End Property

        ' Where the link's item is, in its toolbar's or menu's coordinates.
        Public ReadOnly Property Bounds As Rectangle
            Get
                If ShownItem Is Nothing Then Return Rectangle.Empty
                Return ShownItem.Bounds
            End Get
        End Property

        Friend Sub Changed()
            Dim links As C1CommandLinks = TryCast(LinksOwner, C1CommandLinks)
            If links IsNot Nothing Then links.NotifyChanged()
        End Sub

        Friend LinksOwner As Object

        ' A placeholder picture of one colour: its button shows its text in its place (see C1ToolBar.Compact).
        Private Shared Function IsBlank(ByVal img As Image) As Boolean
            Dim bmp As Bitmap = TryCast(img, Bitmap)
            If bmp Is Nothing Then Return False
            Dim first As Color = bmp.GetPixel(0, 0)
            For y As Integer = 0 To bmp.Height - 1
                For x As Integer = 0 To bmp.Width - 1
                    If bmp.GetPixel(x, y) <> first Then Return False
                Next
            Next
            Return True
        End Function

        Private Shared Function InCompactBar(ByVal it As ToolStripItem) As Boolean
            Dim bar As C1ToolBar = TryCast(it.Owner, C1ToolBar)
            Return bar IsNot Nothing AndAlso bar.Compact
        End Function

        ' Whether the item shows the command's blank placeholder picture (its bar's renderer frames it).
        Friend Function ShowsBlankPicture(ByVal it As ToolStripItem) As Boolean
            Return _command IsNot Nothing AndAlso it.DisplayStyle = ToolStripItemDisplayStyle.Image AndAlso IsBlank(_command.Image)
        End Function

        Friend Sub ApplyTo(ByVal it As ToolStripItem)
            If _command Is Nothing Then Return
            it.Text = Text
            it.Image = _command.Image
            it.Enabled = _command.Enabled
            it.Visible = _command.Visible
            it.AutoToolTip = False
            it.ToolTipText = If(_toolTipText <> "", _toolTipText, If(_command.ToolTipText <> "", _command.ToolTipText, If(_command.ShowTextAsToolTip, Text, "")))
            If Not TypeOf it Is ToolStripMenuItem AndAlso Not TypeOf it Is ToolStripControlHost Then
                Select Case _buttonLook
                    Case ButtonLookFlags.Text : it.DisplayStyle = ToolStripItemDisplayStyle.Text
                    Case ButtonLookFlags.TextAndImage : it.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    Case Else : it.DisplayStyle = If(_command.Image Is Nothing OrElse (IsBlank(_command.Image) AndAlso Not InCompactBar(it)), ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.Image)
                End Select
            End If
            Dim mi As ToolStripMenuItem = TryCast(it, ToolStripMenuItem)
            If mi IsNot Nothing Then
                mi.Checked = _command.Checked OrElse _command.Pressed
                If _command.Shortcut <> Shortcut.None Then mi.ShortcutKeys = CType(_command.Shortcut, Keys)
                mi.ShortcutKeyDisplayString = If(_command.ShortcutText = "", Nothing, _command.ShortcutText)
            End If
            Dim bt As ToolStripButton = TryCast(it, ToolStripButton)
            If bt IsNot Nothing Then bt.Checked = _command.Checked OrElse _command.Pressed
        End Sub
    End Class

    Public Class C1CommandLinks
        Implements IEnumerable

        Private ReadOnly _list As New List(Of C1CommandLink)
        Private ReadOnly _owner As Object
        Friend Event ListChanged As EventHandler

        Friend Sub New(ByVal owner As Object)
            _owner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As C1CommandLink
            Get
                Return _list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Function Add(ByVal link As C1CommandLink) As Integer
            Attach(link)
            _list.Add(link)
            NotifyChanged()
            Return _list.Count - 1
        End Function

        Public Sub AddRange(ByVal links As C1CommandLink())
            For Each l As C1CommandLink In links
                Attach(l)
                _list.Add(l)
            Next
            NotifyChanged()
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal link As C1CommandLink)
            Attach(link)
            _list.Insert(index, link)
            NotifyChanged()
        End Sub

        Public Sub Remove(ByVal link As C1CommandLink)
            If _list.Remove(link) Then
                link.Owner = Nothing
                link.LinksOwner = Nothing
                NotifyChanged()
            End If
        End Sub

        Public Sub RemoveAt(ByVal index As Integer)
            Remove(_list(index))
        End Sub

        Public Sub Clear()
            For Each l As C1CommandLink In _list
                l.Owner = Nothing
                l.LinksOwner = Nothing
            Next
            _list.Clear()
            NotifyChanged()
        End Sub

        Public Function Contains(ByVal link As C1CommandLink) As Boolean
            Return _list.Contains(link)
        End Function

        Public Function IndexOf(ByVal link As C1CommandLink) As Integer
            Return _list.IndexOf(link)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function

        Private Sub Attach(ByVal link As C1CommandLink)
            link.Owner = _owner
            link.LinksOwner = Me
        End Sub

        Friend Sub NotifyChanged()
            RaiseEvent ListChanged(Me, EventArgs.Empty)
        End Sub

        ' Links in display order: SortOrder first, then the order they were added.
        Friend Function Ordered() As List(Of C1CommandLink)
            Return _list.Select(Function(l, i) New KeyValuePair(Of C1CommandLink, Integer)(l, i)).
                OrderBy(Function(p) p.Key.SortOrder).ThenBy(Function(p) p.Value).Select(Function(p) p.Key).ToList()
        End Function
    End Class

    ' Builds and releases the ToolStrip items that show a set of links.
    Friend Module LinkItems
        Friend Function Build(ByVal links As C1CommandLinks, ByVal inMenu As Boolean) As ToolStripItem()
            Dim result As New List(Of ToolStripItem)
            For Each link As C1CommandLink In links.Ordered()
                If link.Command Is Nothing Then Continue For
                If link.Delimiter AndAlso result.Count > 0 Then result.Add(New ToolStripSeparator)
                Dim it As ToolStripItem = link.Command.CreateItem(link, inMenu)
                it.Tag = link
                it.Name = link.Command.Name
                link.ShownItem = it
                link.ApplyTo(it)
                link.Command.Items.Add(it)
                result.Add(it)
            Next
            Return result.ToArray()
        End Function

        ' Releases and removes the items, and disposes them here, on the window's thread, but for the
        ' control hosts, whose controls are shown again (left to the finalizer, Mono disposes them on its own).
        Friend Sub Clear(ByVal items As ToolStripItemCollection)
            Dim old As ToolStripItem() = items.Cast(Of ToolStripItem)().ToArray()
            Release(items)
            items.Clear()
            For Each it As ToolStripItem In old
                Dim dd As ToolStripDropDownItem = TryCast(it, ToolStripDropDownItem)
                If dd IsNot Nothing AndAlso dd.HasDropDownItems Then Clear(dd.DropDownItems)
                If Not TypeOf it Is ToolStripControlHost Then it.Dispose()
            Next
        End Sub

        Friend Sub Release(ByVal items As ToolStripItemCollection)
            For Each it As ToolStripItem In items
                Dim link As C1CommandLink = TryCast(it.Tag, C1CommandLink)
                If link Is Nothing OrElse link.Command Is Nothing Then Continue For
                link.Command.Items.Remove(it)
                If link.ShownItem Is it Then link.ShownItem = Nothing
                Dim dd As ToolStripDropDownItem = TryCast(it, ToolStripDropDownItem)
                If dd IsNot Nothing Then Release(dd.DropDownItems)
            Next
        End Sub
    End Module

    Public Class C1Commands
        Implements IEnumerable

        Private ReadOnly _list As New List(Of C1Command)

        Default Public ReadOnly Property Item(ByVal index As Integer) As C1Command
            Get
                Return _list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Function Add(ByVal command As C1Command) As Integer
            _list.Add(command)
            Return _list.Count - 1
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _commands As New C1Commands
        Private ReadOnly _contextMenus As New Dictionary(Of Control, C1ContextMenu)

        Public Property Owner As Control

        Public ReadOnly Property Commands As C1Commands
            Get
                Return _commands
            End Get
        End Property

        ' Right-clicking the control shows the context menu.
        Public Sub SetC1ContextMenu(ByVal control As Control, ByVal menu As C1ContextMenu)
            If control Is Nothing Then Return
            If Not _contextMenus.ContainsKey(control) Then AddHandler control.MouseUp, AddressOf OnControlMouseUp
            If menu Is Nothing Then
                _contextMenus.Remove(control)
                RemoveHandler control.MouseUp, AddressOf OnControlMouseUp
            Else
                _contextMenus(control) = menu
            End If
        End Sub

        Private Function GetC1ContextMenu(ByVal control As Control) As C1ContextMenu
            Dim m As C1ContextMenu = Nothing
            _contextMenus.TryGetValue(control, m)
            Return m
        End Function

        Private Sub OnControlMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            If e.Button <> MouseButtons.Right Then Return
            Dim ctl As Control = CType(sender, Control)
            Dim m As C1ContextMenu = GetC1ContextMenu(ctl)
            If m IsNot Nothing Then m.ShowContextMenu(ctl, e.Location)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' The customisation dialog: shows or hides the owner form's toolbars.
    Public Class C1CustomizerForm
        Inherits Form

        Private ReadOnly _list As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
        Private ReadOnly _bars As New List(Of C1ToolBar)

        Public Sub New()
            Text = "Customize"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            Size = New Size(320, 360)
            Dim ok As New Button With {.Text = "Close", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Controls.Add(_list)
            Controls.Add(ok)
            AcceptButton = ok
            AddHandler _list.ItemCheck, Sub(s, e) _bars(e.Index).Visible = (e.NewValue = CheckState.Checked)
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Dim host As Form = If(Owner, Form.ActiveForm)
            If host IsNot Nothing AndAlso host IsNot Me Then Collect(host)
        End Sub

        Private Sub Collect(ByVal parent As Control)
            For Each c As Control In parent.Controls
                Dim tb As C1ToolBar = TryCast(c, C1ToolBar)
                If tb IsNot Nothing Then
                    _bars.Add(tb)
                    _list.Items.Add(If(tb.Text = "", tb.Name, tb.Text), tb.Visible)
                End If
                Collect(c)
            Next
        End Sub
    End Class

End Namespace
