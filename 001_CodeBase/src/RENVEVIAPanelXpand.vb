''' <summary>
''' A panel with a caption header that folds it away: a click on the header (when HasHeader), or on
''' its fold button Command, collapses the panel to the header's height or opens it again to
''' ExpandedHeight. Children lie below the header. With ExpandToFillContainer an open panel takes the height its container has
''' left over, kept within HeightMin and HeightMax (0 means no limit).
''' </summary>
Public Class RENVEVIAPanelXpand
    Inherits Panel

    Private mCaption As String = ""
    Private mHasHeader As Boolean = True
    Private mHeaderHeight As Integer = 27
    Private mIsExpanded As Boolean = True
    Private mExpandedHeight As Integer = 100
    Private mExpandToFillContainer As Boolean
    Private mHeightMin As Integer
    Private mHeightMax As Integer
    Private mCollapsedImage As Image
    Private mExpandedImage As Image
    Private mBorderColor As Color = SystemColors.ButtonShadow
    Private mBorderTop As Boolean = True
    Private mBorderBottom As Boolean = True
    Private mBorderLeft As Boolean = True
    Private mBorderRight As Boolean = True
    Private mBorderUnderHeader As Boolean

    ''' <summary>
    ''' The header strip across the top of the panel, drawing the caption and the fold image.
    ''' VisualStyle keeps the look the menus set for it.
    ''' </summary>
    Public Class XpandHeaderBar
        Inherits Panel

        Public Property VisualStyle As C1.Win.C1Command.VisualStyle

        Friend Owner As RENVEVIAPanelXpand

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim x As Integer = 4
            If Owner.Command.Image IsNot Nothing Then x = Owner.Command.Right + 4
            TextRenderer.DrawText(e.Graphics, Owner.Caption, Owner.Font, New Rectangle(x, 0, Math.Max(0, Width - x), Height), Owner.ForeColor,
                                  TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            If Owner.BorderUnderHeader Then
                Using p As New Pen(Owner.BorderColor)
                    e.Graphics.DrawLine(p, 0, Height - 1, Width - 1, Height - 1)
                End Using
            End If
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Owner.IsExpanded = Not Owner.IsExpanded
        End Sub
    End Class

    Private WithEvents mHeaderBar As New XpandHeaderBar
    Private WithEvents mCommand As New PictureBox

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        mHeaderBar.Owner = Me
        mCommand.SizeMode = PictureBoxSizeMode.AutoSize
        mCommand.BackColor = Color.Transparent
        mHeaderBar.Controls.Add(mCommand)
        Controls.Add(mHeaderBar)
        PlaceHeader()
    End Sub

    Public ReadOnly Property HeaderBar As XpandHeaderBar
        Get
            Return mHeaderBar
        End Get
    End Property

    ''' <summary>
    ''' The fold button at the left of the header, showing ExpandedImage or CollapsedImage; a
    ''' click on it folds or opens the panel.
    ''' </summary>
    Public ReadOnly Property Command As PictureBox
        Get
            Return mCommand
        End Get
    End Property

    Private Sub mCommand_Click(sender As Object, e As EventArgs) Handles mCommand.Click
        IsExpanded = Not mIsExpanded
    End Sub

    Private Sub PlaceHeader()
        mHeaderBar.Visible = mHasHeader
        mHeaderBar.SetBounds(0, 0, ClientSize.Width, mHeaderHeight)
        mCommand.Image = If(mIsExpanded, mExpandedImage, mCollapsedImage)
        mCommand.Location = New Point(4, Math.Max(0, (mHeaderHeight - mCommand.Height) \ 2))
        mHeaderBar.Invalidate()
    End Sub

    Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
        If mHeaderBar IsNot Nothing Then PlaceHeader()
        MyBase.OnLayout(levent)
    End Sub

#Region "Properties"

    Public Property Caption As String
        Get
            Return mCaption
        End Get
        Set(value As String)
            mCaption = value
            If mHeaderBar IsNot Nothing Then PlaceHeader()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Without a header the panel cannot be folded by the user and its children start at the top.
    ''' </summary>
    Public Property HasHeader As Boolean
        Get
            Return mHasHeader
        End Get
        Set(value As Boolean)
            mHasHeader = value
            If mHeaderBar IsNot Nothing Then PlaceHeader()
            SetHeight()
            PerformLayout()
            Invalidate()
        End Set
    End Property

    Public Property HeaderHeight As Integer
        Get
            Return mHeaderHeight
        End Get
        Set(value As Integer)
            mHeaderHeight = value
            If mHeaderBar IsNot Nothing Then PlaceHeader()
            SetHeight()
            PerformLayout()
            Invalidate()
        End Set
    End Property

    Public Property IsExpanded As Boolean
        Get
            Return mIsExpanded
        End Get
        Set(value As Boolean)
            Dim Changed As Boolean = (value <> mIsExpanded)
            mIsExpanded = value
            If mHeaderBar IsNot Nothing Then PlaceHeader()
            SetHeight()
            Invalidate()
            If Parent IsNot Nothing Then ExpandAllPanels(Parent, False, False)
            If Changed Then
                If value Then RaiseEvent PanelExpanded(Me) Else RaiseEvent PanelContracted(Me)
            End If
        End Set
    End Property

    ' Raised when the panel opens or closes.
    Public Event PanelExpanded(ByVal p As RENVEVIAPanelXpand)
    Public Event PanelContracted(ByVal p As RENVEVIAPanelXpand)

    ''' <summary>
    ''' The height of the open panel when it does not fill its container.
    ''' </summary>
    Public Property ExpandedHeight As Integer
        Get
            Return mExpandedHeight
        End Get
        Set(value As Integer)
            mExpandedHeight = value
            SetHeight()
        End Set
    End Property

    Public Property ExpandToFillContainer As Boolean
        Get
            Return mExpandToFillContainer
        End Get
        Set(value As Boolean)
            mExpandToFillContainer = value
        End Set
    End Property

    Public Property HeightMin As Integer
        Get
            Return mHeightMin
        End Get
        Set(value As Integer)
            mHeightMin = value
        End Set
    End Property

    Public Property HeightMax As Integer
        Get
            Return mHeightMax
        End Get
        Set(value As Integer)
            mHeightMax = value
        End Set
    End Property

    ''' <summary>
    ''' Drawn at the left of the header while the panel is folded.
    ''' </summary>
    Public Property CollapsedImage As Image
        Get
            Return mCollapsedImage
        End Get
        Set(value As Image)
            mCollapsedImage = value
            If mHeaderBar IsNot Nothing Then PlaceHeader()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Drawn at the left of the header while the panel is open.
    ''' </summary>
    Public Property ExpandedImage As Image
        Get
            Return mExpandedImage
        End Get
        Set(value As Image)
            mExpandedImage = value
            If mHeaderBar IsNot Nothing Then PlaceHeader()
            Invalidate()
        End Set
    End Property

    Public Property BorderColor As Color
        Get
            Return mBorderColor
        End Get
        Set(value As Color)
            mBorderColor = value
            Invalidate()
        End Set
    End Property

    Public Property BorderTop As Boolean
        Get
            Return mBorderTop
        End Get
        Set(value As Boolean)
            mBorderTop = value
            Invalidate()
        End Set
    End Property

    Public Property BorderBottom As Boolean
        Get
            Return mBorderBottom
        End Get
        Set(value As Boolean)
            mBorderBottom = value
            Invalidate()
        End Set
    End Property

    Public Property BorderLeft As Boolean
        Get
            Return mBorderLeft
        End Get
        Set(value As Boolean)
            mBorderLeft = value
            Invalidate()
        End Set
    End Property

    Public Property BorderRight As Boolean
        Get
            Return mBorderRight
        End Get
        Set(value As Boolean)
            mBorderRight = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' A line between the header and the children.
    ''' </summary>
    Public Property BorderUnderHeader As Boolean
        Get
            Return mBorderUnderHeader
        End Get
        Set(value As Boolean)
            mBorderUnderHeader = value
            If mHeaderBar IsNot Nothing Then PlaceHeader()
            Invalidate()
        End Set
    End Property

#End Region

    Private ReadOnly Property HeaderSpace As Integer
        Get
            Return If(mHasHeader, mHeaderHeight, 0)
        End Get
    End Property

    ''' <summary>
    ''' Children are laid out below the header.
    ''' </summary>
    Public Overrides ReadOnly Property DisplayRectangle As Rectangle
        Get
            Dim r As Rectangle = MyBase.DisplayRectangle
            Return New Rectangle(r.X, r.Y + HeaderSpace, r.Width, Math.Max(0, r.Height - HeaderSpace))
        End Get
    End Property

    Private Function Limited(ByVal h As Integer) As Integer
        If mHeightMin > 0 Then h = Math.Max(mHeightMin, h)
        If mHeightMax > 0 Then h = Math.Min(mHeightMax, h)
        Return h
    End Function

    Private Sub SetHeight()
        If mIsExpanded Then
            If Not mExpandToFillContainer Then Height = Limited(mExpandedHeight)
        Else
            Height = HeaderSpace
        End If
    End Sub

    ''' <summary>
    ''' Lays out the panels of Container for the window that holds them: folded ones keep their
    ''' header height and the open ones share the container's height (where some are set to fill
    ''' it, those share what height is left). With ExpandCollapsed the folded panels are opened
    ''' first.
    ''' </summary>
    Public Shared Sub ExpandAllPanels(ByVal Container As Control, ByVal ExpandCollapsed As Boolean)
        ExpandAllPanels(Container, ExpandCollapsed, True)
    End Sub

    ''' <summary>
    ''' Lays out the panels of Container: folded ones keep their header height, open ones their
    ''' ExpandedHeight, and the open ones that fill the container share what height is left; with
    ''' ShareOpen, where none is set to fill it, every open panel takes a share. With
    ''' ExpandCollapsed the folded panels are opened first.
    ''' </summary>
    Private Shared Sub ExpandAllPanels(ByVal Container As Control, ByVal ExpandCollapsed As Boolean, ByVal ShareOpen As Boolean)
        Dim Panels As New List(Of RENVEVIAPanelXpand)
        For Each c As Control In Container.Controls
            If TypeOf c Is RENVEVIAPanelXpand AndAlso c.Visible Then Panels.Add(CType(c, RENVEVIAPanelXpand))
        Next
        If ExpandCollapsed Then
            For Each p As RENVEVIAPanelXpand In Panels
                p.mIsExpanded = True
                p.PlaceHeader()
            Next
        End If
        Dim Used As Integer = 0
        Dim Fillers As New List(Of RENVEVIAPanelXpand)
        Dim AnyFills As Boolean = Panels.Exists(Function(x) x.mIsExpanded AndAlso x.mExpandToFillContainer)
        For Each c As Control In Container.Controls
            If Not c.Visible Then Continue For
            Dim p As RENVEVIAPanelXpand = TryCast(c, RENVEVIAPanelXpand)
            If p IsNot Nothing AndAlso p.mIsExpanded AndAlso (p.mExpandToFillContainer OrElse (ShareOpen AndAlso Not AnyFills)) Then
                Fillers.Add(p)
            Else
                If p IsNot Nothing Then p.SetHeight()
                If c.Dock = DockStyle.Top OrElse c.Dock = DockStyle.Bottom Then Used += c.Height
            End If
        Next
        If Fillers.Count > 0 Then
            ' The client height, not the DisplayRectangle, which in a scrolling container grows
            ' with the panels' old heights.
            Dim Share As Integer = Math.Max(0, (Container.ClientSize.Height - Container.Padding.Vertical - Used) \ Fillers.Count)
            For Each p As RENVEVIAPanelXpand In Fillers
                p.Height = p.Limited(Math.Max(Share, p.HeaderSpace))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Opens every panel of Container when any is folded, and folds them all otherwise.
    ''' </summary>
    Public Shared Sub ExpandOrCollpase(ByVal Container As Control)
        Dim AnyFolded As Boolean = False
        For Each c As Control In Container.Controls
            Dim p As RENVEVIAPanelXpand = TryCast(c, RENVEVIAPanelXpand)
            If p IsNot Nothing AndAlso p.Visible AndAlso Not p.mIsExpanded Then AnyFolded = True
        Next
        For Each c As Control In Container.Controls
            Dim p As RENVEVIAPanelXpand = TryCast(c, RENVEVIAPanelXpand)
            If p IsNot Nothing Then
                p.mIsExpanded = AnyFolded
                p.PlaceHeader()
            End If
        Next
        ExpandAllPanels(Container, False)
        Container.Invalidate(True)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As System.Drawing.Graphics = e.Graphics
        Using p As New Pen(mBorderColor)
            If mBorderTop Then g.DrawLine(p, 0, 0, Width - 1, 0)
            If mBorderBottom Then g.DrawLine(p, 0, Height - 1, Width - 1, Height - 1)
            If mBorderLeft Then g.DrawLine(p, 0, 0, 0, Height - 1)
            If mBorderRight Then g.DrawLine(p, Width - 1, 0, Width - 1, Height - 1)
        End Using
    End Sub

End Class
