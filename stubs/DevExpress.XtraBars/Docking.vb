' Stand-in for DevExpress.XtraBars.Docking: DockManager and DockPanel as panels docked to a side of the form (or floating in a small form).
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Docking

    Public Enum DockingStyle
        Float
        Top
        Bottom
        Left
        Right
        Fill
    End Enum

    Public Enum DockVisibility
        Visible
        Hidden
        ''' <summary>
        ''' AutoHide is treated here like Visible: the panel stays fully docked and shown, unlike
        ''' DevExpress, which collapses an auto-hidden panel to a tab on the edge of its container.
        ''' </summary>
        AutoHide
    End Enum

    Public Class DockPanelEventArgs
        Inherits EventArgs
        Public Sub New(panel As DockPanel)
            Me.Panel = panel
        End Sub
        Public ReadOnly Property Panel As DockPanel
    End Class

    Public Class DockPanelCancelEventArgs
        Inherits DockPanelEventArgs
        Public Sub New(panel As DockPanel)
            MyBase.New(panel)
        End Sub
        Public Property Cancel As Boolean
    End Class

    Public Class ActivePanelChangedEventArgs
        Inherits DockPanelEventArgs
        Public Sub New(panel As DockPanel, oldPanel As DockPanel)
            MyBase.New(panel)
            Me.OldPanel = oldPanel
        End Sub
        Public ReadOnly Property OldPanel As DockPanel
    End Class

    Public Class DockingEventArgs
        Inherits DockPanelCancelEventArgs
        Public Sub New(panel As DockPanel, dock As DockingStyle)
            MyBase.New(panel)
            Me.Dock = dock
        End Sub
        Public ReadOnly Property Dock As DockingStyle
    End Class

    Public Class EndDockingEventArgs
        Inherits DockPanelEventArgs
        Public Sub New(panel As DockPanel)
            MyBase.New(panel)
        End Sub
    End Class

    Public Class ShowingDockGuidesEventArgs
        Inherits DockPanelEventArgs
        Public Sub New(panel As DockPanel, targetPanel As DockPanel)
            MyBase.New(panel)
            Me.TargetPanel = targetPanel
        End Sub
        Public ReadOnly Property TargetPanel As DockPanel
    End Class

    Public Class SizingEventArgs
        Inherits DockPanelCancelEventArgs
        Public Sub New(panel As DockPanel, newSize As Size)
            MyBase.New(panel)
            Me.NewSize = newSize
        End Sub
        Public ReadOnly Property NewSize As Size
    End Class

    Public Class VisibilityChangedEventArgs
        Inherits DockPanelEventArgs
        Public Sub New(panel As DockPanel, visibility As DockVisibility, oldVisibility As DockVisibility)
            MyBase.New(panel)
            Me.Visibility = visibility
            Me.OldVisibility = oldVisibility
        End Sub
        Public ReadOnly Property Visibility As DockVisibility
        Public ReadOnly Property OldVisibility As DockVisibility
    End Class

    Public Delegate Sub DockPanelEventHandler(sender As Object, e As DockPanelEventArgs)
    Public Delegate Sub DockPanelCancelEventHandler(sender As Object, e As DockPanelCancelEventArgs)
    Public Delegate Sub ActivePanelChangedEventHandler(sender As Object, e As ActivePanelChangedEventArgs)
    Public Delegate Sub DockingEventHandler(sender As Object, e As DockingEventArgs)
    Public Delegate Sub EndDockingEventHandler(sender As Object, e As EndDockingEventArgs)
    Public Delegate Sub ShowingDockGuidesEventHandler(sender As Object, e As ShowingDockGuidesEventArgs)
    Public Delegate Sub SizingEventHandler(sender As Object, e As SizingEventArgs)
    Public Delegate Sub VisibilityChangedEventHandler(sender As Object, e As VisibilityChangedEventArgs)

    ''' <summary>
    ''' Of these options the stub reads only ShowCloseButton, to draw and hit-test the close box;
    ''' the rest have no effect here, while DevExpress uses them to limit where a panel may dock and
    ''' which caption buttons it shows.
    ''' </summary>
    Public Class DockPanelOptions
        Public Property AllowDockBottom As Boolean = True
        Public Property AllowDockFill As Boolean = True
        Public Property AllowDockLeft As Boolean = True
        Public Property AllowDockRight As Boolean = True
        Public Property AllowDockTop As Boolean = True
        Public Property AllowDockAsTabbedDocument As Boolean = True
        Public Property AllowFloating As Boolean = True
        Public Property ShowAutoHideButton As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowMaximizeButton As Boolean = True
    End Class

    ''' <summary>The client area of a dock panel.</summary>
    Public Class ControlContainer
        Inherits Panel
        Public Sub New()
            Dock = Windows.Forms.DockStyle.Fill
        End Sub
    End Class

    ''' <summary>A panel with a caption line, docked to a side of its form, or floating.</summary>
    Public Class DockPanel
        Inherits Panel

        Private Const CaptionHeight As Integer = 20
        Private mDock As DockingStyle = DockingStyle.Float
        Private mVisibility As DockVisibility = DockVisibility.Visible
        Private mFloatForm As Form
        Private mText As String = ""

        Public Event VisibilityChanged As VisibilityChangedEventHandler
        ''' <summary>
        ''' This stub never raises CustomButtonClick, since its caption has no custom buttons;
        ''' DevExpress raises it when a user clicks a custom header button.
        ''' </summary>
        Public Event CustomButtonClick As Docking2010.ButtonEventHandler

        Public Sub New()
            Padding = New Padding(0, CaptionHeight, 0, 0)
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property DockManager As DockManager
        Public ReadOnly Property Options As New DockPanelOptions
        Public Property TabText As String
        Public Property ID As Guid
        Public Property OriginalSize As Size
        Public Property FloatSize As Size = New Size(200, 200)
        Public Property FloatLocation As Point
        Public Property FloatVertical As Boolean
        Public Property SavedIndex As Integer
        Public Property SavedMdiDocument As Boolean
        Public Property SavedDock As DockingStyle
        Public Property DockedAsTabbedDocument As Boolean
        Public Property ActiveDocument As Object

        Public Overrides Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = If(value, "")
                MyBase.Text = mText
                If mFloatForm IsNot Nothing Then mFloatForm.Text = mText
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property ControlContainer As ControlContainer
            Get
                Return Controls.OfType(Of ControlContainer)().FirstOrDefault()
            End Get
        End Property

        Public ReadOnly Property FloatForm As Form
            Get
                Return mFloatForm
            End Get
        End Property

        ''' <summary>The side the panel docks to; Float shows it in its own small form.</summary>
        Public Shadows Property Dock As DockingStyle
            Get
                Return mDock
            End Get
            Set(value As DockingStyle)
                mDock = value
                ApplyDock()
            End Set
        End Property

        Public Property Visibility As DockVisibility
            Get
                Return mVisibility
            End Get
            Set(value As DockVisibility)
                If mVisibility = value Then Return
                Dim old = mVisibility
                mVisibility = value
                ApplyDock()
                RaiseEvent VisibilityChanged(Me, New VisibilityChangedEventArgs(Me, value, old))
            End Set
        End Property

        Friend Sub ApplyDock()
            If DockedAsTabbedDocument Then
                ' A document of the form's tabbed view: it waits hidden on the form until the view takes it into a tab.
                Padding = New Padding(0)
                If Parent Is Nothing AndAlso DockManager IsNot Nothing AndAlso DockManager.Form IsNot Nothing Then
                    Visible = False
                    DockManager.Form.Controls.Add(Me)
                End If
                MyBase.Dock = DockStyle.Fill
                Return
            End If
            Padding = New Padding(0, CaptionHeight, 0, 0)
            Dim show = mVisibility <> DockVisibility.Hidden
            If mDock = DockingStyle.Float Then
                If mFloatForm Is Nothing AndAlso show AndAlso DockManager IsNot Nothing AndAlso DockManager.Initialized Then
                    mFloatForm = New Form With {.FormBorderStyle = FormBorderStyle.SizableToolWindow, .ShowInTaskbar = False, .Text = mText,
                                                .StartPosition = FormStartPosition.Manual, .Location = FloatLocation, .ClientSize = FloatSize}
                    AddHandler mFloatForm.FormClosing, Sub(s, e)
                                                           If e.CloseReason = CloseReason.UserClosing Then
                                                               e.Cancel = True
                                                               Close()
                                                           End If
                                                       End Sub
                    Parent = mFloatForm
                    MyBase.Dock = DockStyle.Fill
                    Dim owner = TryCast(DockManager.Form, Form)
                    If owner IsNot Nothing Then mFloatForm.Owner = owner
                End If
                If mFloatForm IsNot Nothing Then mFloatForm.Visible = show AndAlso DockManager.Form IsNot Nothing AndAlso DockManager.Form.Visible
                Visible = show
                Return
            End If
            If mFloatForm IsNot Nothing Then
                Dim f = mFloatForm
                mFloatForm = Nothing
                Parent = Nothing
                f.Dispose()
            End If
            If DockManager IsNot Nothing AndAlso DockManager.Form IsNot Nothing AndAlso Parent Is Nothing Then
                DockManager.Form.Controls.Add(Me)
                SendToBack()
                DockManager.KeepTopControlsOutside()
            End If
            Select Case mDock
                Case DockingStyle.Top : MyBase.Dock = DockStyle.Top
                Case DockingStyle.Bottom : MyBase.Dock = DockStyle.Bottom
                Case DockingStyle.Left : MyBase.Dock = DockStyle.Left
                Case DockingStyle.Right : MyBase.Dock = DockStyle.Right
                Case DockingStyle.Fill : MyBase.Dock = DockStyle.Fill
            End Select
            Visible = show
        End Sub

        ''' <summary>Adds a panel docked inside this one.</summary>
        Public Function AddPanel() As DockPanel
            Dim p As New DockPanel With {.DockManager = DockManager}
            p.Controls.Add(New ControlContainer)
            p.mDock = DockingStyle.Fill
            Dim host As Control = If(CType(ControlContainer, Control), Me)
            host.Controls.Add(p)
            p.ApplyDock()
            If DockManager IsNot Nothing Then DockManager.Panels.Add(p)
            Return p
        End Function

        ''' <summary>Hides the panel unless the manager's ClosingPanel cancels.</summary>
        Public Sub Close()
            If DockManager IsNot Nothing AndAlso Not DockManager.RaiseClosingPanel(Me) Then Return
            Visibility = DockVisibility.Hidden
        End Sub

        Public Sub Show()
            Visibility = DockVisibility.Visible
        End Sub

        Private ReadOnly Property CloseBox As Rectangle
            Get
                Return New Rectangle(Width - CaptionHeight, 2, CaptionHeight - 4, CaptionHeight - 4)
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If DockedAsTabbedDocument Then Return
            Dim cap As New Rectangle(0, 0, Width, CaptionHeight)
            e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, cap)
            TextRenderer.DrawText(e.Graphics, mText, Font, New Rectangle(4, 0, Width - CaptionHeight - 4, CaptionHeight), SystemColors.ActiveCaptionText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            If Options.ShowCloseButton Then
                Dim r = CloseBox
                Using p As New Pen(SystemColors.ActiveCaptionText, 2)
                    e.Graphics.DrawLine(p, r.Left + 4, r.Top + 4, r.Right - 4, r.Bottom - 4)
                    e.Graphics.DrawLine(p, r.Right - 4, r.Top + 4, r.Left + 4, r.Bottom - 4)
                End Using
            End If
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If Not DockedAsTabbedDocument AndAlso Options.ShowCloseButton AndAlso CloseBox.Contains(e.Location) Then Close()
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            If DockManager IsNot Nothing Then DockManager.ActivePanel = Me
        End Sub
    End Class

    Public Class DockPanelCollection
        Inherits List(Of DockPanel)
        Friend Manager As DockManager
        Public Shadows Sub AddRange(panels As DockPanel())
            MyBase.AddRange(panels)
        End Sub
        Default Public Shadows ReadOnly Property Item(index As Integer) As DockPanel
            Get
                Return MyBase.Item(index)
            End Get
        End Property
        Default Public Shadows ReadOnly Property Item(name As String) As DockPanel
            Get
                Return Me.FirstOrDefault(Function(p) p.Name = name)
            End Get
        End Property
        Public Function AddPanel(dock As DockingStyle) As DockPanel
            Return Manager.AddPanel(dock)
        End Function
    End Class

    Public Class DockManager
        Inherits Component
        Implements ISupportInitialize

        Private mForm As Control
        Private mActive As DockPanel
        Friend Initialized As Boolean = True

        Public Event ActivePanelChanged As ActivePanelChangedEventHandler
        Public Event ClosingPanel As DockPanelCancelEventHandler
        Public Event StartDocking As DockPanelCancelEventHandler
        Public Event Docking As DockingEventHandler
        Public Event EndDocking As EndDockingEventHandler
        ''' <summary>
        ''' ShowingDockGuides and Sizing are never raised by this stub, since it has no dragging or
        ''' resizing of its own; DevExpress raises them while a user drags or resizes a panel.
        ''' </summary>
        Public Event ShowingDockGuides As ShowingDockGuidesEventHandler
        Public Event Sizing As SizingEventHandler

        Public Sub New()
            Panels.Manager = Me
            RootPanels.Manager = Me
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Panels As New DockPanelCollection
        Public ReadOnly Property RootPanels As New DockPanelCollection
        Public ReadOnly Property TopZIndexControls As New List(Of String)
        Public Property Controller As BarAndDockingController
        Public Property MenuManager As Object

        Public Property Form As Control
            Get
                Return mForm
            End Get
            Set(value As Control)
                mForm = value
            End Set
        End Property

        Public Property ActivePanel As DockPanel
            Get
                Return mActive
            End Get
            Set(value As DockPanel)
                If mActive Is value Then Return
                Dim old = mActive
                mActive = value
                RaiseEvent ActivePanelChanged(Me, New ActivePanelChangedEventArgs(value, old))
            End Set
        End Property

        Friend Function RaiseClosingPanel(panel As DockPanel) As Boolean
            Dim e As New DockPanelCancelEventArgs(panel)
            RaiseEvent ClosingPanel(Me, e)
            Return Not e.Cancel
        End Function

        ''' <summary>Moves a panel to another side as a user's docking does, with the docking events.</summary>
        Public Sub DockPanelTo(panel As DockPanel, dock As DockingStyle)
            Dim s As New DockPanelCancelEventArgs(panel)
            RaiseEvent StartDocking(Me, s)
            If s.Cancel Then Return
            Dim d As New DockingEventArgs(panel, dock)
            RaiseEvent Docking(Me, d)
            If d.Cancel Then Return
            panel.Dock = dock
            RaiseEvent EndDocking(Me, New EndDockingEventArgs(panel))
        End Sub

        ''' <summary>Keeps the bars and strips named in TopZIndexControls outside the docked panels.</summary>
        Friend Sub KeepTopControlsOutside()
            If mForm Is Nothing Then Return
            For Each c As Control In mForm.Controls.Cast(Of Control)().ToList()
                If TopZIndexControls.Contains(c.GetType().FullName) OrElse TypeOf c Is MenuStrip OrElse TypeOf c Is StatusStrip Then c.SendToBack()
            Next
        End Sub

        Public Function AddPanel(dock As DockingStyle) As DockPanel
            Dim p As New DockPanel With {.DockManager = Me}
            p.Controls.Add(New ControlContainer)
            Panels.Add(p)
            RootPanels.Add(p)
            p.Dock = dock
            Return p
        End Function

        Public Sub Clear()
            For Each p In Panels.ToList()
                If p.FloatForm IsNot Nothing Then p.FloatForm.Dispose()
                p.Parent = Nothing
            Next
            Panels.Clear()
            RootPanels.Clear()
        End Sub

        ''' <summary>
        ''' Empty here, so each change still takes effect at once; in DevExpress, BeginUpdate holds
        ''' off layout updates until the matching EndUpdate.
        ''' </summary>
        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
        End Sub

        ''' <summary>Writes each panel's name, side, visibility and size, one a line.</summary>
        Public Sub SaveLayoutToStream(stream As IO.Stream)
            Dim w As New IO.StreamWriter(stream)
            For Each p In Panels
                w.WriteLine(String.Join(vbTab, p.Name, CInt(p.Dock), CInt(p.Visibility), p.Width, p.Height))
            Next
            w.Flush()
        End Sub

        ''' <summary>
        ''' Panels are matched by Name, and lines with fewer than five fields or an unknown name are
        ''' skipped; this stub does not read DevExpress XML layouts.
        ''' </summary>
        Public Sub RestoreLayoutFromStream(stream As IO.Stream)
            Dim r As New IO.StreamReader(stream)
            Do
                Dim line = r.ReadLine()
                If line Is Nothing Then Exit Do
                Dim f = line.Split(CChar(vbTab))
                If f.Length < 5 Then Continue Do
                Dim p = Panels(f(0))
                If p Is Nothing Then Continue Do
                p.Dock = CType(CInt(f(1)), DockingStyle)
                p.Visibility = CType(CInt(f(2)), DockVisibility)
                p.Size = New Size(CInt(f(3)), CInt(f(4)))
            Loop
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            Initialized = False
        End Sub

        ''' <summary>
        ''' Panels that were given Dock or Visibility while initialization was under way
        ''' (Initialized false) get no float form, and any root panel's float form is only created
        ''' by the ApplyDock calls here.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Initialized = True
            For Each p In RootPanels
                p.DockManager = Me
                If Not Panels.Contains(p) Then Panels.Add(p)
            Next
            For Each p In RootPanels
                p.ApplyDock()
            Next
        End Sub
    End Class

End Namespace
