' Stand-in for the renamed docking library (RENVEVIADock.Docking): dock panel, panes, dock states and floating windows.

Namespace RENVEVIADock.Docking

    ''' <summary>Where a content is shown; the numbers are the ones stored in the program's settings.</summary>
    Public Enum DockState
        Unknown = 0
        Float = 1
        DockTopAutoHide = 2
        DockLeftAutoHide = 3
        DockBottomAutoHide = 4
        DockRightAutoHide = 5
        Document = 6
        DockTop = 7
        DockLeft = 8
        DockBottom = 9
        DockRight = 10
        Hidden = 11
    End Enum

    ''' <summary>The area that holds panes of forms; it tracks the active document and content.</summary>
    Public Class DockPanel
        Inherits Panel

        Private ReadOnly mExtender As New DockPanelExtender()
        Private ReadOnly mPanes As New List(Of DockPane)
        Private mActivePane As DockPane
        Private mActiveDocumentPane As DockPane

        Public Event ActiveContentChanged As EventHandler

        Public ReadOnly Property Skin As New DockPanelSkin()

        Public ReadOnly Property Extender As DockPanelExtender
            Get
                Return mExtender
            End Get
        End Property

        Public ReadOnly Property ActivePane As DockPane
            Get
                Return mActivePane
            End Get
        End Property

        Public ReadOnly Property ActiveDocumentPane As DockPane
            Get
                Return mActiveDocumentPane
            End Get
        End Property

        Public ReadOnly Property ActiveContent As Form
            Get
                Return If(mActivePane Is Nothing, Nothing, mActivePane.ActiveContent)
            End Get
        End Property

        Public ReadOnly Property ActiveDocument As Form
            Get
                Return If(mActiveDocumentPane Is Nothing, Nothing, mActiveDocumentPane.ActiveContent)
            End Get
        End Property

        Friend Sub AddPane(p As DockPane)
            If Not mPanes.Contains(p) Then mPanes.Add(p)
        End Sub

        Friend Sub RemovePane(p As DockPane)
            mPanes.Remove(p)
            If mActivePane Is p Then SetActivePane(Nothing)
            If mActiveDocumentPane Is p Then
                mActiveDocumentPane = Nothing
            End If
        End Sub

        ''' <summary>Makes p the active pane (and the active document pane when it shows documents).</summary>
        Friend Sub SetActivePane(p As DockPane)
            Dim oldContent As Form = ActiveContent
            mActivePane = p
            If p IsNot Nothing AndAlso p.DockState = DockState.Document AndAlso mActiveDocumentPane IsNot p Then
                mActiveDocumentPane = p
            End If
            If ActiveContent IsNot oldContent Then RaiseEvent ActiveContentChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>A floating window for pane, made by the extender's factory when one is set.</summary>
        Friend Function CreateFloatWindow(pane As DockPane, bounds As Rectangle?) As FloatWindow
            Dim f As DockPanelExtender.IFloatWindowFactory = mExtender.FloatWindowFactory
            If f IsNot Nothing Then
                Return If(bounds.HasValue, f.CreateFloatWindow(Me, pane, bounds.Value), f.CreateFloatWindow(Me, pane))
            End If
            Return If(bounds.HasValue, New FloatWindow(Me, pane, bounds.Value), New FloatWindow(Me, pane))
        End Function
    End Class

    ''' <summary>A group of forms shown one at a time, docked in a DockPanel or floating.</summary>
    Public Class DockPane
        Inherits Panel

        Private ReadOnly mDockPanel As DockPanel
        Private ReadOnly mContents As New List(Of Form)
        Private mActiveContent As Form

        Private mState As DockState

        Public Sub New(dockPanel As DockPanel, state As DockState)
            mDockPanel = dockPanel
            ' Every pane fills the whole dock panel whatever its state, so panes overlap instead
            ' of being laid out. In the library, DockLeft, DockTop and the other docked states
            ' place a pane along that edge, and the auto-hide states show it as a tab that slides
            ' out.
            Dock = DockStyle.Fill
            dockPanel.AddPane(Me)
            dockPanel.Controls.Add(Me)
            Me.DockState = state
        End Sub

        Public ReadOnly Property DockPanel As DockPanel
            Get
                Return mDockPanel
            End Get
        End Property

        ''' <summary>Float moves the pane into a floating window (made by the dock panel's factory); any other state brings it back into the dock panel.</summary>
        Public Property DockState As DockState
            Get
                Return mState
            End Get
            Set(value As DockState)
                If value = mState Then Return
                mState = value
                If value = DockState.Float AndAlso Not TypeOf Parent Is FloatWindow Then
                    mDockPanel.CreateFloatWindow(Me, Nothing).Show()
                ElseIf value <> DockState.Float AndAlso TypeOf Parent Is FloatWindow Then
                    Dim fw As FloatWindow = CType(Parent, FloatWindow)
                    fw.Controls.Remove(Me)
                    mDockPanel.Controls.Add(Me)
                    fw.Close()
                End If
            End Set
        End Property

        Friend Sub SetFloating()
            mState = DockState.Float
        End Sub

        Public Property ActiveContent As Form
            Get
                Return mActiveContent
            End Get
            Set(value As Form)
                If value IsNot Nothing AndAlso Not mContents.Contains(value) Then AddContent(value)
                If mActiveContent IsNot Nothing AndAlso mActiveContent IsNot value Then mActiveContent.Hide()
                mActiveContent = value
                If value IsNot Nothing Then
                    value.Show()
                    value.BringToFront()
                End If
                mDockPanel.SetActivePane(Me)
            End Set
        End Property

        Public ReadOnly Property IsActiveDocumentPane As Boolean
            Get
                Return mDockPanel.ActiveDocumentPane Is Me
            End Get
        End Property

        Public Sub AddContent(content As Form)
            If mContents.Contains(content) Then Return
            mContents.Add(content)
            content.TopLevel = False
            content.FormBorderStyle = FormBorderStyle.None
            content.Dock = DockStyle.Fill
            Controls.Add(content)
            If mActiveContent Is Nothing Then ActiveContent = content
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then mDockPanel.RemovePane(Me)
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The panes held by a floating window.</summary>
    Public Class NestedPaneCollection
        Inherits ObjectModel.ReadOnlyCollection(Of DockPane)

        Friend Sub New(list As IList(Of DockPane))
            MyBase.New(list)
        End Sub
    End Class

    ''' <summary>A window floating over the main form that holds one or more panes.</summary>
    Public Class FloatWindow
        Inherits Form

        Private ReadOnly mDockPanel As DockPanel
        Private ReadOnly mPanes As New List(Of DockPane)
        Private ReadOnly mNested As NestedPaneCollection

        Protected Friend Sub New(dockPanel As DockPanel, pane As DockPane)
            mDockPanel = dockPanel
            mNested = New NestedPaneCollection(mPanes)
            FormBorderStyle = FormBorderStyle.SizableToolWindow
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            Dim owner As Form = dockPanel.FindForm()
            If owner IsNot Nothing Then Me.Owner = owner
            If pane IsNot Nothing Then
                ' Only the pane given to the constructor is ever added, so a floating window here
                ' holds at most one pane. In the library, panes can be docked together inside one
                ' floating window.
                mPanes.Add(pane)
                pane.SetFloating()
                If pane.Parent IsNot Nothing Then pane.Parent.Controls.Remove(pane)
                Controls.Add(pane)
                If pane.ActiveContent IsNot Nothing Then Text = pane.ActiveContent.Text
            End If
        End Sub

        Protected Friend Sub New(dockPanel As DockPanel, pane As DockPane, bounds As Rectangle)
            Me.New(dockPanel, pane)
            Me.Bounds = bounds
        End Sub

        Public ReadOnly Property DockPanel As DockPanel
            Get
                Return mDockPanel
            End Get
        End Property

        Public ReadOnly Property NestedPanes As NestedPaneCollection
            Get
                Return mNested
            End Get
        End Property

        Protected Overrides Sub OnActivated(e As EventArgs)
            MyBase.OnActivated(e)
            If mPanes.Count > 0 Then mDockPanel.SetActivePane(mPanes(0))
        End Sub
    End Class

    ''' <summary>Lets the program supply its own kinds of windows to the dock panel.</summary>
    Public Class DockPanelExtender

        Public Interface IFloatWindowFactory
            Function CreateFloatWindow(dockPanel As DockPanel, pane As DockPane) As FloatWindow
            Function CreateFloatWindow(dockPanel As DockPanel, pane As DockPane, bounds As Rectangle) As FloatWindow
        End Interface

        Public Property FloatWindowFactory As IFloatWindowFactory
    End Class

    ''' <summary>The colours the dock panel draws its tab strips with.</summary>
    Public Class DockPanelSkin
        Public ReadOnly Property DockPaneStripSkin As New DockPaneStripSkin()
    End Class

    Public Class DockPaneStripSkin
        Public ReadOnly Property DocumentGradient As New DockPaneStripGradient()
    End Class

    Public Class DockPaneStripGradient
        Public ReadOnly Property DockStripGradient As New TabGradient()
        Public ReadOnly Property ActiveTabGradient As New TabGradient()
        Public ReadOnly Property InactiveTabGradient As New TabGradient()
    End Class

    Public Class TabGradient
        ''' <summary>
        ''' These colours are only stored, since nothing in this stub draws a tab strip. The library
        ''' paints its document tabs with them.
        ''' </summary>
        Public Property StartColor As Color = SystemColors.Control
        Public Property EndColor As Color = SystemColors.Control
    End Class

End Namespace
