' Stand-in for DevExpress.XtraNavBar: NavBarControl as a panel stacking group header buttons over their control containers.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraNavBar

    ''' <summary>
    ''' Imitates the DevExpress navigation bar with a scrolling panel. Each group gets a flat button
    ''' as its header, and LayoutGroups stacks those buttons and the expanded control containers
    ''' from top to bottom. DevExpress paints its groups and item links itself instead.
    ''' </summary>
    Public Enum NavBarGroupStyle
        [Default]
        LargeIconsText
        SmallIconsText
        LargeIconsList
        SmallIconsList
        ControlContainer
    End Enum

    Public Enum NavBarHitTest
        None
        GroupCaption
        GroupClient
        Link
    End Enum

    Public Class NavBarGroupEventArgs
        Inherits EventArgs
        Public Sub New(group As NavBarGroup)
            Me.Group = group
        End Sub
        Public ReadOnly Property Group As NavBarGroup
    End Class

    Public Delegate Sub NavBarGroupEventHandler(sender As Object, e As NavBarGroupEventArgs)

    Public Class NavBarHitInfo
        Public Property HitTest As NavBarHitTest
        Public Property Group As NavBarGroup
    End Class

    Public Class NavBarImageOptions
        Public Property SmallImage As Image
        Public Property LargeImage As Image
    End Class

    Public Class NavBarItem
        Inherits Component
        Public Property Caption As String = ""
        Public Property Name As String = ""
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property ImageOptions As New NavBarImageOptions
    End Class

    Public Class NavBarItemLink
        Public Sub New(item As NavBarItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As NavBarItem
    End Class

    ''' <summary>The client area of a group.</summary>
    Public Class NavBarGroupControlContainer
        Inherits Panel
        Public ReadOnly Property Appearance As New AppearanceObject
        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            If Appearance.Options.UseBackColor AndAlso BackColor <> Appearance.BackColor Then BackColor = Appearance.BackColor
            MyBase.OnPaintBackground(e)
        End Sub
    End Class

    Public Class NavBarGroup
        Inherits Component
        Private mExpanded As Boolean
        Private mCaption As String = ""
        Private mVisible As Boolean = True
        Private mImage As Image
        Friend Owner As NavBarControl

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property GroupClientHeight As Integer = 100
        ''' <summary>
        ''' Ignored: whatever the style, a group shows only its ControlContainer here, unlike
        ''' DevExpress.
        ''' </summary>
        Public Property GroupStyle As NavBarGroupStyle
        Public Property ControlContainer As NavBarGroupControlContainer
        ''' <summary>
        ''' Links and items are only held, so no link is ever shown inside a group here, while
        ''' DevExpress draws each group's links.
        ''' </summary>
        Public ReadOnly Property ItemLinks As New List(Of NavBarItemLink)
        Public ReadOnly Property ImageOptions As New NavBarImageOptions

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = If(value, "")
                Changed()
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return If(mImage, ImageOptions.SmallImage)
            End Get
            Set(value As Image)
                mImage = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Changed()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return mExpanded
            End Get
            Set(value As Boolean)
                If mExpanded = value Then Return
                mExpanded = value
                If Owner IsNot Nothing Then Owner.GroupExpandChanged(Me) Else Changed()
            End Set
        End Property

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.LayoutGroups()
        End Sub
    End Class

    ''' <summary>
    ''' Only Add and AddRange set the owner and relayout. Remove, Insert and Clear come unchanged
    ''' from List, so a removed group's header button stays on the panel, while DevExpress updates
    ''' the bar.
    ''' </summary>
    Public Class NavBarGroupCollection
        Inherits List(Of NavBarGroup)
        Private ReadOnly mOwner As NavBarControl
        Friend Sub New(owner As NavBarControl)
            mOwner = owner
        End Sub
        Public Shadows Sub AddRange(groups As NavBarGroup())
            For Each g In groups
                g.Owner = mOwner
                MyBase.Add(g)
            Next
            mOwner.LayoutGroups()
        End Sub
        Public Shadows Function Add(group As NavBarGroup) As NavBarGroup
            group.Owner = mOwner
            MyBase.Add(group)
            mOwner.LayoutGroups()
            Return group
        End Function
    End Class

    Public Class NavBarAppearances
        Public ReadOnly Property Background As New AppearanceObject
        Public ReadOnly Property GroupHeader As New AppearanceObject
        Public ReadOnly Property Item As New AppearanceObject
    End Class

    Public Class NavPaneOptions
        Public Property ExpandedWidth As Integer = 200
    End Class

    Public Class NavBarControl
        Inherits Panel
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 24
        Private mUpdate As Integer
        Private ReadOnly mHeaders As New Dictionary(Of NavBarGroup, Button)

        Public Event GroupExpanded As NavBarGroupEventHandler
        Public Event GroupCollapsed As NavBarGroupEventHandler
        Public Event ActiveGroupChanged As NavBarGroupEventHandler

        Public Sub New()
            Groups = New NavBarGroupCollection(Me)
            AutoScroll = True
        End Sub

        Public ReadOnly Property Groups As NavBarGroupCollection
        Public ReadOnly Property Items As New List(Of NavBarItem)
        Public ReadOnly Property Appearance As New NavBarAppearances
        ''' <summary>
        ''' OptionsNavPane, ShowIcons and BorderStyle are only stored, and nothing in this stub
        ''' reads them.
        ''' </summary>
        Public ReadOnly Property OptionsNavPane As New NavPaneOptions
        Public Property ExplorerBarGroupInterval As Integer = 3
        Public Property ExplorerBarGroupOuterIndent As Integer = 3
        Public Property ShowIcons As DefaultBoolean = DefaultBoolean.Default
        Public Shadows Property BorderStyle As XtraEditors.Controls.BorderStyles

        Private mActive As NavBarGroup
        Public Property ActiveGroup As NavBarGroup
            Get
                Return mActive
            End Get
            Set(value As NavBarGroup)
                If mActive Is value Then Return
                mActive = value
                RaiseEvent ActiveGroupChanged(Me, New NavBarGroupEventArgs(value))
            End Set
        End Property

        Public Sub BeginUpdate()
            mUpdate += 1
        End Sub

        Public Sub EndUpdate()
            mUpdate = Math.Max(0, mUpdate - 1)
            LayoutGroups()
        End Sub

        Friend Sub GroupExpandChanged(g As NavBarGroup)
            LayoutGroups()
            If g.Expanded Then
                RaiseEvent GroupExpanded(Me, New NavBarGroupEventArgs(g))
            Else
                RaiseEvent GroupCollapsed(Me, New NavBarGroupEventArgs(g))
            End If
        End Sub

        ''' <summary>Places each visible group's header button and, when expanded, its container below it.</summary>
        Friend Sub LayoutGroups()
            If mUpdate > 0 Then Return
            SuspendLayout()
            Dim y = ExplorerBarGroupOuterIndent - VerticalScroll.Value
            Dim w = ClientSize.Width - 2 * ExplorerBarGroupOuterIndent
            For Each g In Groups
                Dim b As Button = Nothing
                If Not mHeaders.TryGetValue(g, b) Then
                    b = New Button With {.FlatStyle = FlatStyle.Flat, .TextAlign = ContentAlignment.MiddleLeft, .ImageAlign = ContentAlignment.MiddleLeft,
                                         .TextImageRelation = TextImageRelation.ImageBeforeText}
                    Dim target = g
                    AddHandler b.Click, Sub(s, e)
                                            ActiveGroup = target
                                            target.Expanded = Not target.Expanded
                                        End Sub
                    AddHandler b.MouseDown, Sub(s, e) OnMouseDown(New MouseEventArgs(e.Button, e.Clicks, e.X + b.Left, e.Y + b.Top, e.Delta))
                    mHeaders(g) = b
                    Controls.Add(b)
                End If
                b.Text = g.Caption
                b.Image = g.SmallImage
                If Appearance.GroupHeader.Options.UseFont Then b.Font = Appearance.GroupHeader.Font
                b.Visible = g.Visible
                b.Bounds = New Rectangle(ExplorerBarGroupOuterIndent, y, w, HeaderHeight)
                If g.ControlContainer IsNot Nothing AndAlso g.ControlContainer.Parent IsNot Me Then Controls.Add(g.ControlContainer)
                If Not g.Visible Then
                    If g.ControlContainer IsNot Nothing Then g.ControlContainer.Visible = False
                    Continue For
                End If
                y += HeaderHeight
                If g.ControlContainer IsNot Nothing Then
                    g.ControlContainer.Visible = g.Expanded
                    If g.Expanded Then
                        g.ControlContainer.Bounds = New Rectangle(ExplorerBarGroupOuterIndent, y, w, g.GroupClientHeight)
                        y += g.GroupClientHeight
                    End If
                End If
                y += ExplorerBarGroupInterval
            Next
            ResumeLayout()
        End Sub

        ''' <summary>
        ''' Gives only GroupCaption, GroupClient or None. Since no links are drawn here, Link is
        ''' never reported.
        ''' </summary>
        Public Function CalcHitInfo(p As Point) As NavBarHitInfo
            Dim hi As New NavBarHitInfo With {.HitTest = NavBarHitTest.None}
            For Each kv In mHeaders
                If kv.Value.Visible AndAlso kv.Value.Bounds.Contains(p) Then
                    hi.HitTest = NavBarHitTest.GroupCaption
                    hi.Group = kv.Key
                    Return hi
                End If
            Next
            For Each g In Groups
                If g.ControlContainer IsNot Nothing AndAlso g.ControlContainer.Visible AndAlso g.ControlContainer.Bounds.Contains(p) Then
                    hi.HitTest = NavBarHitTest.GroupClient
                    hi.Group = g
                End If
            Next
            Return hi
        End Function

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutGroups()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mUpdate += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mUpdate = Math.Max(0, mUpdate - 1)
            LayoutGroups()
        End Sub
    End Class

End Namespace
