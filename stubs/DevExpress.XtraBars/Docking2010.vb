' Stand-in for DevExpress.XtraBars.Docking2010: DocumentManager and TabbedView show documents as tab pages, each document group its own tabs, the groups side by side or one above another; WindowsUIButtonPanel as a row of buttons raising ButtonChecked/ButtonUnchecked when a button's Checked changes.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.ButtonPanel

Namespace DevExpress.XtraBars.Docking2010

    Public Class ButtonEventArgs
        Inherits BaseButtonEventArgs
        Public Sub New(button As IBaseButton)
            MyBase.New(button)
        End Sub
    End Class

    Public Delegate Sub ButtonEventHandler(sender As Object, e As ButtonEventArgs)

    Public Class WindowsUIButton
        Implements IBaseButton

        Public Sub New()
            Properties = New WindowsUIButtonProperties(Me)
        End Sub

        ''' <summary>
        ''' Only the caption, image, tooltip, enabled, checked, visible, tag and style arguments are
        ''' kept in this stub. DevExpress also stores imageIndex, imageLocation, useCaption, width,
        ''' superTip, useImage, groupIndex, imageToTextIndent, isSeparator and isLeft in the
        ''' button's properties, so here a separator or a left-side button shows as an ordinary
        ''' button.
        ''' </summary>
        Public Sub New(caption As String, image As Image, imageIndex As Integer, imageLocation As ImageLocation, style As ButtonStyle,
                       toolTip As String, useCaption As Boolean, width As Integer, enabled As Boolean, superTip As SuperToolTip,
                       useImage As Boolean, checked As Boolean, visible As Boolean, tag As Object, groupIndex As Object,
                       imageToTextIndent As Integer, isSeparator As Boolean, isLeft As Boolean)
            Me.New()
            Properties.Caption = caption
            Properties.Image = image
            Properties.ToolTip = toolTip
            Properties.Enabled = enabled
            Properties.Checked = checked
            Properties.Visible = visible
            Properties.Tag = tag
            Me.Style = style
        End Sub

        Public ReadOnly Property Properties As WindowsUIButtonProperties
        Public Property Style As ButtonStyle

        Private ReadOnly Property BaseProperties As BaseButtonProperties Implements IBaseButton.Properties
            Get
                Return Properties
            End Get
        End Property

        Public Property Caption As String
            Get
                Return Properties.Caption
            End Get
            Set(value As String)
                Properties.Caption = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return Properties.Image
            End Get
            Set(value As Image)
                Properties.Image = value
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return Properties.Checked
            End Get
            Set(value As Boolean)
                Properties.Checked = value
            End Set
        End Property

        Public ReadOnly Property IsChecked As Boolean
            Get
                Return Properties.Checked
            End Get
        End Property
    End Class

    ''' <summary>A button's properties; a change of Checked or Caption goes to the button's panel.</summary>
    Public Class WindowsUIButtonProperties
        Inherits BaseButtonProperties
        Private ReadOnly mButton As WindowsUIButton
        Friend Panel As WindowsUIButtonPanel
        Friend Sub New(button As WindowsUIButton)
            mButton = button
        End Sub

        Public Shadows Property Checked As Boolean
            Get
                Return MyBase.Checked
            End Get
            Set(value As Boolean)
                If MyBase.Checked = value Then Return
                MyBase.Checked = value
                If Panel IsNot Nothing Then Panel.OnButtonChanged(mButton, True)
            End Set
        End Property

        Public Shadows Property Caption As String
            Get
                Return MyBase.Caption
            End Get
            Set(value As String)
                MyBase.Caption = value
                If Panel IsNot Nothing Then Panel.OnButtonChanged(mButton, False)
            End Set
        End Property
    End Class

    Public Class WindowsUIButtonCollection
        Inherits List(Of IBaseButton)
        Private ReadOnly mOwner As WindowsUIButtonPanel
        Friend Sub New(owner As WindowsUIButtonPanel)
            mOwner = owner
        End Sub
        ''' <summary>
        ''' Only Add and AddRange rebuild the panel in this stub. Remove, Insert and Clear come
        ''' unchanged from List, so the shown buttons stay as they were until the next Add. In
        ''' DevExpress, changing the button collection in any way updates the panel.
        ''' </summary>
        Public Shadows Sub AddRange(buttons As IBaseButton())
            MyBase.AddRange(buttons)
            mOwner.Rebuild()
        End Sub
        Public Shadows Sub Add(button As IBaseButton)
            MyBase.Add(button)
            mOwner.Rebuild()
        End Sub
        Default Public Shadows ReadOnly Property Item(index As Integer) As WindowsUIButton
            Get
                Return TryCast(MyBase.Item(index), WindowsUIButton)
            End Get
        End Property
    End Class

    ''' <summary>A row of buttons; check buttons act as one group.</summary>
    Public Class WindowsUIButtonPanel
        Inherits FlowLayoutPanel

        Public Event ButtonClick As ButtonEventHandler
        Public Event ButtonChecked As ButtonEventHandler
        Public Event ButtonUnchecked As ButtonEventHandler

        Public Sub New()
            Buttons = New WindowsUIButtonCollection(Me)
            WrapContents = False
        End Sub

        Public ReadOnly Property Buttons As WindowsUIButtonCollection
        ''' <summary>
        ''' This stub reads ButtonInterval only when Rebuild makes the check boxes, so a later
        ''' change does not respace buttons already shown. AllowGlyphSkinning,
        ''' AutoSizeInLayoutControl, ContentAlignment and WrapButtons only hold values and nothing
        ''' reads them. WrapContents is fixed to False, so buttons never wrap and always flow left
        ''' to right, whereas in DevExpress these properties change how the buttons are drawn,
        ''' aligned and wrapped.
        ''' </summary>
        Public Property ButtonInterval As Integer = 4
        Public Property AllowGlyphSkinning As Boolean
        Public Property AutoSizeInLayoutControl As Boolean
        Public Property ContentAlignment As ContentAlignment
        Public Property WrapButtons As Boolean

        Friend Sub Rebuild()
            SuspendLayout()
            Controls.Clear()
            For Each b In Buttons
                Dim wb = TryCast(b, WindowsUIButton)
                Dim c As New CheckBox With {.Appearance = Appearance.Button, .AutoSize = True, .Text = b.Properties.Caption,
                                            .Image = b.Properties.Image, .TextImageRelation = TextImageRelation.ImageAboveText,
                                            .Margin = New Padding(ButtonInterval \ 2), .Tag = b, .FlatStyle = FlatStyle.Flat}
                c.Checked = b.Properties.Checked
                c.Enabled = b.Properties.Enabled
                If wb IsNot Nothing Then wb.Properties.Panel = Me
                Dim target = b
                AddHandler c.Click, Sub(s, e) OnButtonClick(target, CType(s, CheckBox))
                Controls.Add(c)
            Next
            ResumeLayout()
        End Sub

        Private Sub OnButtonClick(b As IBaseButton, c As CheckBox)
            Dim wb = TryCast(b, WindowsUIButton)
            If wb IsNot Nothing AndAlso wb.Style = ButtonStyle.CheckButton Then
                ' A click toggles the check; the change raises ButtonChecked or ButtonUnchecked.
                wb.Properties.Checked = c.Checked
            Else
                c.Checked = False
            End If
            RaiseEvent ButtonClick(Me, New ButtonEventArgs(b))
        End Sub

        ''' <summary>Shows a button's new caption or check; a change of check raises ButtonChecked or ButtonUnchecked.</summary>
        Friend Sub OnButtonChanged(b As WindowsUIButton, checkedChanged As Boolean)
            For Each c As CheckBox In Controls
                If c.Tag Is b Then
                    c.Text = b.Properties.Caption
                    c.Checked = b.Properties.Checked
                End If
            Next
            If Not checkedChanged Then Return
            If b.Properties.Checked Then
                RaiseEvent ButtonChecked(Me, New ButtonEventArgs(b))
            Else
                RaiseEvent ButtonUnchecked(Me, New ButtonEventArgs(b))
            End If
        End Sub
    End Class

    ''' <summary>The area documents show in.</summary>
    Public Class DocumentsHost
        Inherits TabControl
    End Class

    Public Class DocumentManager
        Inherits Component
        Implements ISupportInitialize

        Private mContainer As Control
        Private mView As Views.BaseView

        Public Event DocumentActivate As Views.DocumentEventHandler

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property ViewCollection As New List(Of Views.BaseView)
        Public Property BarAndDockingController As BarAndDockingController
        ''' <summary>
        ''' ShowToolTips, ToolTipController, MenuManager and BarAndDockingController are stored but
        ''' never read in this stub, so they change no tooltip, menu or look. DevExpress uses them
        ''' for the documents' tooltips, menus and skin.
        ''' </summary>
        Public Property ShowToolTips As DefaultBoolean = DefaultBoolean.Default
        Public Property ToolTipController As ToolTipController
        Public Property MenuManager As Object

        Public Property ContainerControl As Control
            Get
                Return mContainer
            End Get
            Set(value As Control)
                mContainer = value
                If mView IsNot Nothing Then mView.Attach(Me)
            End Set
        End Property

        Public Property View As Views.BaseView
            Get
                Return mView
            End Get
            Set(value As Views.BaseView)
                mView = value
                If mView IsNot Nothing Then
                    If Not ViewCollection.Contains(mView) Then ViewCollection.Add(mView)
                    mView.Attach(Me)
                End If
            End Set
        End Property

        Friend Sub RaiseDocumentActivate(doc As Views.BaseDocument)
            RaiseEvent DocumentActivate(Me, New Views.DocumentEventArgs(doc))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If mView IsNot Nothing Then mView.Attach(Me)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views

    Public Enum FloatingDocumentContainer
        [Default]
        SingleDocument
        DocumentsHost
    End Enum

    Public Class DocumentEventArgs
        Inherits EventArgs
        Public Sub New(document As BaseDocument)
            Me.Document = document
        End Sub
        Public ReadOnly Property Document As BaseDocument
    End Class

    Public Class DocumentCancelEventArgs
        Inherits DocumentEventArgs
        Public Sub New(document As BaseDocument)
            MyBase.New(document)
        End Sub
        Public Property Cancel As Boolean
    End Class

    Public Class ControlReleasingEventArgs
        Inherits DocumentEventArgs
        Public Sub New(document As BaseDocument)
            MyBase.New(document)
        End Sub
        Public Property DisposeControl As Boolean = True
        Public Property KeepControl As Boolean
    End Class

    Public Class CustomHeaderButtonEventArgs
        Inherits EventArgs
        Public Sub New(button As XtraTab.TabButtons, document As BaseDocument)
            Me.Button = button
            Me.Document = document
        End Sub
        Public ReadOnly Property Button As Object
        Public ReadOnly Property Document As BaseDocument
    End Class

    Public Class PopupMenuShowingEventArgs
        Inherits CancelEventArgs
        Private ReadOnly mDocument As BaseDocument
        Public Sub New(menu As DXPopupMenu, document As BaseDocument)
            Me.Menu = menu
            mDocument = document
        End Sub
        Public ReadOnly Property Menu As DXPopupMenu
        Public Function GetDocument() As BaseDocument
            Return mDocument
        End Function
    End Class

    Public Delegate Sub DocumentEventHandler(sender As Object, e As DocumentEventArgs)
    Public Delegate Sub DocumentCancelEventHandler(sender As Object, e As DocumentCancelEventArgs)
    Public Delegate Sub ControlReleasingEventHandler(sender As Object, e As ControlReleasingEventArgs)
    Public Delegate Sub CustomHeaderButtonEventHandler(sender As Object, e As CustomHeaderButtonEventArgs)
    Public Delegate Sub PopupMenuShowingEventHandler(sender As Object, e As PopupMenuShowingEventArgs)

    Public Class DocumentProperties
        ''' <summary>
        ''' Only AllowActivate is read in this stub. AllowClose, AllowFloat, AllowFloatOnDoubleClick
        ''' and TabWidth have no effect: tabs have no close button, dragging or double-clicking a
        ''' tab never floats a document (only Controller.Float does), and tabs size to their text.
        ''' In DevExpress these properties control the close button, floating by drag or
        ''' double-click, and tab width.
        ''' </summary>
        Public Property AllowClose As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowFloat As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowFloatOnDoubleClick As DefaultBoolean = DefaultBoolean.Default
        ''' <summary>False keeps the user from switching to the document's tab.</summary>
        Public Property AllowActivate As DefaultBoolean = DefaultBoolean.Default
        Public Property TabWidth As Integer
    End Class

    ''' <summary>A document: a control shown in a tab page of the view (or in its own form when floating).</summary>
    Public Class BaseDocument
        Inherits Component
        Implements ISupportInitialize

        Private mCaption As String = ""
        Private mImage As Image
        Private mTag As Object
        Friend Page As TabPage
        Friend FloatForm As Form
        Friend View As BaseView

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Control As Control
        Public Property ControlName As String = ""
        Public Property FloatLocation As Point?
        Public Property FloatSize As Size?
        Public Property Tooltip As String
        Public ReadOnly Property Properties As New DocumentProperties

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = If(value, "")
                UpdatePage()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return mImage
            End Get
            Set(value As Image)
                mImage = value
                UpdatePage()
            End Set
        End Property

        Public Property Tag As Object
            Get
                Return mTag
            End Get
            Set(value As Object)
                mTag = value
                UpdatePage()
            End Set
        End Property

        Public ReadOnly Property IsActive As Boolean
            Get
                Return View IsNot Nothing AndAlso View.ActiveDocument Is Me
            End Get
        End Property

        Public ReadOnly Property IsFloating As Boolean
            Get
                Return FloatForm IsNot Nothing
            End Get
        End Property

        Friend Sub UpdatePage()
            If Page Is Nothing Then Return
            Page.Text = If(mCaption <> "", mCaption, If(mTag IsNot Nothing, mTag.ToString(), If(Control IsNot Nothing, Control.Text, "")))
            Page.ToolTipText = If(Tooltip, If(mTag IsNot Nothing, mTag.ToString(), ""))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public MustInherit Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Protected Manager As DocumentManager

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public MustOverride ReadOnly Property ActiveDocument As BaseDocument

        Friend Overridable Sub Attach(manager As DocumentManager)
            Me.Manager = manager
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views.Tabbed

    Public Class Document
        Inherits BaseDocument
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class DocumentGroupProperties
        ''' <summary>
        ''' Nothing reads these group properties in this stub. Each group's tabs keep the WinForms
        ''' TabControl defaults, with headers on top, horizontal text and no header buttons or
        ''' document selector, whereas DevExpress applies the header location, orientation, buttons
        ''' and selector button to the group.
        ''' </summary>
        Public Property HeaderButtons As XtraTab.TabButtons = XtraTab.TabButtons.Default
        Public Property HeaderButtonsShowMode As XtraTab.TabButtonShowMode
        Public Property HeaderLocation As XtraTab.TabHeaderLocation
        Public Property HeaderOrientation As XtraTab.TabOrientation
        Public Property ShowDocumentSelectorButton As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class DocumentGroup
        Inherits Component
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
        Public ReadOnly Property Items As New List(Of Document)
        Public ReadOnly Property Properties As New DocumentGroupProperties
        ''' <summary>The group's tabs in the view.</summary>
        Friend Tabs As DocumentsHost
    End Class

    Public Class DocumentCollection
        Inherits List(Of BaseDocument)
        Private ReadOnly mOwner As TabbedView
        Friend Sub New(owner As TabbedView)
            mOwner = owner
        End Sub
        Public Shadows Sub AddRange(docs As BaseDocument())
            For Each d In docs
                If Not Contains(d) Then Add(d)
                d.View = mOwner
            Next
            mOwner.ShowDocuments()
        End Sub
    End Class

    Public Class TabbedViewController
        Private ReadOnly mView As TabbedView
        Friend Sub New(view As TabbedView)
            mView = view
        End Sub

        Public Function Activate(document As BaseDocument) As Boolean
            Return mView.ActivateDoc(document)
        End Function

        Public Function Close(document As BaseDocument) As Boolean
            Return mView.CloseDoc(document)
        End Function

        Public Sub CloseAll()
            For Each d In mView.Documents.ToList()
                mView.CloseDoc(d)
            Next
        End Sub

        Public Sub CloseAllButThis(document As BaseDocument)
            For Each d In mView.Documents.ToList()
                If d IsNot document Then mView.CloseDoc(d)
            Next
        End Sub

        Public Function Float(document As BaseDocument) As Boolean
            Return mView.FloatDoc(document)
        End Function

        ''' <summary>Moves the document's tab to a position.</summary>
        Public Function Move(document As BaseDocument, position As Integer) As Boolean
            Return mView.MoveDoc(document, position)
        End Function

        ''' <summary>Moves the document to a new group after the others, the groups laid out as orientation says, and activates it.</summary>
        Public Function CreateNewDocumentGroup(document As BaseDocument, orientation As Orientation) As Boolean
            mView.Orientation = orientation
            Return CreateNewDocumentGroup(document)
        End Function

        Public Function CreateNewDocumentGroup(document As BaseDocument) As Boolean
            Dim d = TryCast(document, Document)
            If d Is Nothing OrElse Not mView.Documents.Contains(d) Then Return False
            For Each g In mView.DocumentGroups
                g.Items.RemoveAll(Function(x) x Is d)
            Next
            Dim NewGroup As New DocumentGroup
            NewGroup.Items.Add(d)
            mView.DocumentGroups.Add(NewGroup)
            mView.ShowDocuments()
            mView.ActivateDoc(d)
            Return True
        End Function

        ''' <summary>Puts every document back in the first group.</summary>
        Public Sub ResetLayout()
            For Each g In mView.DocumentGroups.Skip(1)
                g.Items.Clear()
            Next
            mView.ShowDocuments()
        End Sub

        ''' <summary>Raises PopupMenuShowing with an empty menu and shows what the handlers put in it.</summary>
        Public Sub ShowContextMenu(location As Point)
            mView.ShowMenu(location)
        End Sub
    End Class

    Public Class TabbedView
        Inherits BaseView

        ' The area the groups' tabs share, side by side (Orientation Horizontal) or one above another.
        Private mArea As Panel
        Private mActive As BaseDocument
        Private mUpdate As Integer
        Private mSwitching As Boolean

        Public Event DocumentActivated As DocumentEventHandler
        Public Event DocumentDeactivated As DocumentEventHandler
        Public Event DocumentClosing As DocumentCancelEventHandler
        Public Event DocumentClosed As DocumentEventHandler
        Public Event Floating As DocumentEventHandler
        Public Event BeginFloating As DocumentCancelEventHandler
        Public Event EndFloating As DocumentEventHandler
        Public Event EndDocking As DocumentEventHandler
        Public Event ControlReleasing As ControlReleasingEventHandler
        ''' <summary>
        ''' This stub never raises CustomHeaderButtonClick, because its tabs have no header buttons.
        ''' DevExpress raises it when a custom header button is clicked.
        ''' </summary>
        Public Event CustomHeaderButtonClick As CustomHeaderButtonEventHandler
        ''' <summary>
        ''' Despite its name, this stub raises TabMouseActivating from the TabControl Selecting
        ''' event, so it also fires for keyboard tab switching and for selections made in code
        ''' outside MoveDoc.
        ''' </summary>
        Public Event TabMouseActivating As DocumentCancelEventHandler
        Public Event PopupMenuShowing As PopupMenuShowingEventHandler
        Public Event Layout As EventHandler

        Public Sub New()
            Documents = New DocumentCollection(Me)
            Controller = New TabbedViewController(Me)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Documents As DocumentCollection
        Public ReadOnly Property DocumentGroups As New List(Of DocumentGroup)
        Public Property Orientation As Orientation = Orientation.Horizontal
        Public ReadOnly Property FloatDocuments As New List(Of BaseDocument)
        ''' <summary>
        ''' This stub never adds anything to FloatPanels, so the list stays empty.
        ''' </summary>
        Public ReadOnly Property FloatPanels As New List(Of Object)
        Public ReadOnly Property Controller As TabbedViewController
        Public ReadOnly Property DocumentGroupProperties As New DocumentGroupProperties
        Public ReadOnly Property DocumentProperties As New DocumentProperties
        ''' <summary>
        ''' AppearancePage and Appearance are never applied to the tabs in this stub, so the tabs
        ''' keep the WinForms look. FloatingDocumentContainer is ignored as well: every floating
        ''' document gets its own Form whatever the value, unlike DevExpress, where DocumentsHost
        ''' gathers floating documents into one shared host.
        ''' </summary>
        Public ReadOnly Property AppearancePage As New XtraTab.PageAppearance
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property FloatingDocumentContainer As FloatingDocumentContainer

        Public Overrides ReadOnly Property ActiveDocument As BaseDocument
            Get
                Return mActive
            End Get
        End Property

        Public ReadOnly Property ActiveFloatDocument As BaseDocument
            Get
                Return FloatDocuments.FirstOrDefault(Function(d) d.FloatForm IsNot Nothing AndAlso d.FloatForm.ContainsFocus)
            End Get
        End Property

        Public ReadOnly Property Bounds As Rectangle
            Get
                If mArea Is Nothing Then Return Rectangle.Empty
                Return mArea.Bounds
            End Get
        End Property

        Friend Overrides Sub Attach(manager As DocumentManager)
            MyBase.Attach(manager)
            If manager.ContainerControl Is Nothing Then Return
            If mArea Is Nothing Then
                mArea = New Panel With {.Dock = DockStyle.Fill}
                AddHandler mArea.Resize, Sub(s, e) ArrangeGroups()
            End If
            If mArea.Parent IsNot manager.ContainerControl Then
                manager.ContainerControl.Controls.Add(mArea)
                mArea.BringToFront()
                ' Documents naming a control (a dock panel) find it once the form has made its controls.
                AddHandler manager.ContainerControl.HandleCreated, Sub(s, e) ShowDocuments()
            End If
            ShowDocuments()
        End Sub

        ''' <summary>Gives each document (not floating) a tab page holding its control, in its group's tabs.</summary>
        Friend Sub ShowDocuments()
            If mArea Is Nothing OrElse mUpdate > 0 Then Return
            If DocumentGroups.Count = 0 Then DocumentGroups.Add(New DocumentGroup)
            For Each g In DocumentGroups
                For Each d In g.Items
                    If Not Documents.Contains(d) Then Documents.Add(d)
                Next
            Next
            ' A group left empty goes; the first too when the others hold every document.
            Dim Emptied = DocumentGroups.Skip(1).Where(Function(x) x.Items.Count = 0).ToList()
            If DocumentGroups.Count > Emptied.Count + 1 AndAlso Documents.All(Function(x) DocumentGroups.Skip(1).Any(Function(o) o.Items.Contains(TryCast(x, Document)))) Then Emptied.Add(DocumentGroups(0))
            DocumentGroups.RemoveAll(Function(x) Emptied.Contains(x))
            For Each g In DocumentGroups
                If g.Tabs Is Nothing Then
                    g.Tabs = New DocumentsHost
                    AddHandler g.Tabs.SelectedIndexChanged, AddressOf OnTabChanged
                    AddHandler g.Tabs.Enter, AddressOf OnTabChanged
                    AddHandler g.Tabs.MouseUp, AddressOf OnTabMouseUp
                    AddHandler g.Tabs.Selecting, AddressOf OnTabSelecting
                    mArea.Controls.Add(g.Tabs)
                End If
                ShowGroup(g)
            Next
            ' Their tabs go once their pages are in other groups.
            For Each g In Emptied.Where(Function(x) x.Tabs IsNot Nothing)
                g.Tabs.Dispose()
            Next
            ArrangeGroups()
            RaiseEvent Layout(Me, EventArgs.Empty)
        End Sub

        ' The first group shows the documents of no other group.
        Private Sub ShowGroup(g As DocumentGroup)
            Dim Docs As IEnumerable(Of BaseDocument) = g.Items
            If g Is DocumentGroups(0) Then Docs = Documents.Where(Function(x) Not DocumentGroups.Skip(1).Any(Function(o) o.Items.Contains(TryCast(x, Document))))
            For Each d In Docs
                d.View = Me
                If d.Control Is Nothing AndAlso d.ControlName <> "" AndAlso Manager IsNot Nothing Then
                    Dim found = Manager.ContainerControl.Controls.Find(d.ControlName, True)
                    If found.Length > 0 Then d.Control = found(0)
                End If
                If d.Control Is Nothing OrElse d.FloatForm IsNot Nothing Then Continue For
                If d.Page Is Nothing Then d.Page = New TabPage
                If d.Control.Parent IsNot d.Page Then
                    d.Control.Parent = d.Page
                    d.Control.Dock = DockStyle.Fill
                    If TypeOf d.Control Is Form Then
                        Dim f = CType(d.Control, Form)
                        f.TopLevel = False
                        f.FormBorderStyle = FormBorderStyle.None
                    End If
                    d.Control.Visible = True
                End If
                If d.Page.Parent IsNot g.Tabs Then MovePage(d, g.Tabs)
                d.UpdatePage()
            Next
        End Sub

        ''' <summary>Shares the area among the groups' tabs in the order of the groups.</summary>
        Private Sub ArrangeGroups()
            Dim n As Integer = DocumentGroups.Count
            For i As Integer = 0 To n - 1
                If DocumentGroups(i).Tabs Is Nothing Then Continue For
                If Orientation = Orientation.Horizontal Then
                    DocumentGroups(i).Tabs.Bounds = Rectangle.FromLTRB(mArea.Width * i \ n, 0, mArea.Width * (i + 1) \ n, mArea.Height)
                Else
                    DocumentGroups(i).Tabs.Bounds = Rectangle.FromLTRB(0, mArea.Height * i \ n, mArea.Width, mArea.Height * (i + 1) \ n)
                End If
            Next
        End Sub

        ' Takes the document's page out of its tabs and into Tabs (none when Nothing). Mono selects a page
        ' as pages go and come without showing it, so each side's selected page is shown; before the
        ' handle is made Mono shows only the page then selected, so none is shown there.
        Private Sub MovePage(d As BaseDocument, Tabs As DocumentsHost)
            Dim From = HostOf(d)
            If From IsNot Nothing Then From.TabPages.Remove(d.Page)
            If Tabs IsNot Nothing Then Tabs.TabPages.Add(d.Page)
            For Each t In {From, Tabs}
                If t IsNot Nothing AndAlso t.IsHandleCreated AndAlso t.SelectedTab IsNot Nothing Then t.SelectedTab.Show()
            Next
        End Sub

        Private Function HostOf(d As BaseDocument) As DocumentsHost
            If d.Page Is Nothing Then Return Nothing
            Return TryCast(d.Page.Parent, DocumentsHost)
        End Function

        Public Function AddDocument(control As Control) As BaseDocument
            Dim d As New Document With {.Control = control, .View = Me}
            Documents.Add(d)
            ShowDocuments()
            Return d
        End Function

        Public Function ActivateDocument(control As Control) As Boolean
            Dim d = Documents.FirstOrDefault(Function(x) x.Control Is control)
            Return d IsNot Nothing AndAlso ActivateDoc(d)
        End Function

        Public Sub BeginUpdate()
            mUpdate += 1
        End Sub

        Public Sub EndUpdate()
            mUpdate = Math.Max(0, mUpdate - 1)
            If mUpdate = 0 Then ShowDocuments()
        End Sub

        Friend Function ActivateDoc(d As BaseDocument) As Boolean
            If d Is Nothing OrElse Not Documents.Contains(d) Then Return False
            If d.FloatForm IsNot Nothing Then
                d.FloatForm.Activate()
                Return True
            End If
            ShowDocuments()
            If HostOf(d) IsNot Nothing Then HostOf(d).SelectedTab = d.Page
            SetActive(d)
            Return True
        End Function

        Private Sub SetActive(d As BaseDocument)
            If mActive Is d Then Return
            Dim old = mActive
            mActive = d
            If old IsNot Nothing Then RaiseEvent DocumentDeactivated(Me, New DocumentEventArgs(old))
            If d IsNot Nothing Then
                RaiseEvent DocumentActivated(Me, New DocumentEventArgs(d))
                If Manager IsNot Nothing Then Manager.RaiseDocumentActivate(d)
            End If
        End Sub

        Friend Function CloseDoc(d As BaseDocument) As Boolean
            If d Is Nothing OrElse Not Documents.Contains(d) Then Return False
            Dim e As New DocumentCancelEventArgs(d)
            ' In this stub DocumentClosing is raised only when a document is closed in code
            ' through the controller. With no close button on the tabs, no user action leads here,
            ' while DevExpress also raises it when the user closes a document.
            RaiseEvent DocumentClosing(Me, e)
            If e.Cancel Then Return False
            Dim r As New ControlReleasingEventArgs(d)
            RaiseEvent ControlReleasing(Me, r)
            Dim Tabs = HostOf(d)
            Documents.Remove(d)
            FloatDocuments.Remove(d)
            For Each g In DocumentGroups
                g.Items.RemoveAll(Function(x) x Is d)
            Next
            If d.Page IsNot Nothing Then
                MovePage(d, Nothing)
                d.Page.Controls.Clear()
                d.Page.Dispose()
                d.Page = Nothing
            End If
            If d.FloatForm IsNot Nothing Then
                d.FloatForm.Controls.Clear()
                d.FloatForm.Dispose()
                d.FloatForm = Nothing
            End If
            If d.Control IsNot Nothing Then
                d.Control.Parent = Nothing
                If r.DisposeControl AndAlso Not r.KeepControl Then d.Control.Dispose()
            End If
            ' A group left empty goes and the others share the area; the closed document's group, or
            ' the first when it went, shows the document made active.
            ShowDocuments()
            If mActive Is d Then
                mActive = Nothing
                If Tabs IsNot Nothing AndAlso Tabs.SelectedTab Is Nothing AndAlso DocumentGroups.Count > 0 Then Tabs = DocumentGroups(0).Tabs
                If Tabs IsNot Nothing AndAlso Tabs.SelectedTab IsNot Nothing Then OnTabChanged(Tabs, EventArgs.Empty)
            End If
            RaiseEvent DocumentClosed(Me, New DocumentEventArgs(d))
            Return True
        End Function

        Friend Function FloatDoc(d As BaseDocument) As Boolean
            If d Is Nothing OrElse d.Control Is Nothing OrElse d.FloatForm IsNot Nothing Then Return False
            Dim e As New DocumentCancelEventArgs(d)
            RaiseEvent BeginFloating(Me, e)
            If e.Cancel Then Return False
            MovePage(d, Nothing)
            Dim f As New Form With {.Text = If(d.Caption <> "", d.Caption, If(d.Tag IsNot Nothing, d.Tag.ToString(), "")),
                                    .ClientSize = If(d.FloatSize, New Size(640, 480)), .ShowInTaskbar = False}
            If d.FloatLocation.HasValue Then
                f.StartPosition = FormStartPosition.Manual
                f.Location = d.FloatLocation.Value
            End If
            d.FloatForm = f
            d.Control.Parent = f
            FloatDocuments.Add(d)
            RaiseEvent Floating(Me, New DocumentEventArgs(d))
            ' Closing a floating form in this stub always cancels the close and docks the document
            ' back into the tabs. The document is only closed for good through the controller.
            AddHandler f.FormClosing, Sub(s, ev)
                                          If d.FloatForm Is Nothing Then Return
                                          ev.Cancel = True
                                          DockDoc(d)
                                      End Sub
            If Manager IsNot Nothing AndAlso TypeOf Manager.ContainerControl Is Form Then f.Owner = CType(Manager.ContainerControl, Form)
            f.Show()
            RaiseEvent EndFloating(Me, New DocumentEventArgs(d))
            Return True
        End Function

        Private Sub DockDoc(d As BaseDocument)
            Dim f = d.FloatForm
            d.FloatForm = Nothing
            FloatDocuments.Remove(d)
            If d.Control IsNot Nothing Then d.Control.Parent = Nothing
            f.Dispose()
            ShowDocuments()
            RaiseEvent EndDocking(Me, New DocumentEventArgs(d))
            ActivateDoc(d)
        End Sub

        Friend Function MoveDoc(d As BaseDocument, position As Integer) As Boolean
            If d Is Nothing OrElse HostOf(d) Is Nothing Then Return False
            Dim Tabs = HostOf(d)
            mSwitching = True
            Try
                Tabs.TabPages.Remove(d.Page)
                Tabs.TabPages.Insert(Math.Max(0, Math.Min(position, Tabs.TabPages.Count)), d.Page)
                Documents.Remove(d)
                Documents.Insert(Math.Max(0, Math.Min(position, Documents.Count)), d)
            Finally
                mSwitching = False
            End Try
            If mActive IsNot Nothing AndAlso HostOf(mActive) IsNot Nothing Then HostOf(mActive).SelectedTab = mActive.Page
            Return True
        End Function

        Friend Sub ShowMenu(location As Point)
            Dim menu As New DXPopupMenu
            Dim e As New PopupMenuShowingEventArgs(menu, mActive)
            RaiseEvent PopupMenuShowing(Me, e)
            If e.Cancel OrElse menu.Items.Count = 0 OrElse mArea Is Nothing Then Return
            menu.ToContextMenuStrip().Show(mArea, mArea.PointToClient(If(Manager IsNot Nothing AndAlso Manager.ContainerControl IsNot Nothing, Manager.ContainerControl.PointToScreen(location), location)))
        End Sub

        Private Function DocOfPage(p As TabPage) As BaseDocument
            Return Documents.FirstOrDefault(Function(d) d.Page Is p)
        End Function

        Private Sub OnTabSelecting(sender As Object, e As TabControlCancelEventArgs)
            If mSwitching OrElse e.TabPage Is Nothing Then Return
            Dim doc = DocOfPage(e.TabPage)
            If doc IsNot Nothing AndAlso doc.Properties.AllowActivate = DefaultBoolean.False Then
                e.Cancel = True
                Return
            End If
            Dim args As New DocumentCancelEventArgs(doc)
            RaiseEvent TabMouseActivating(Me, args)
            If args.Cancel Then e.Cancel = True
        End Sub

        ' A tab picked or clicked, or a click into a group, activates the group's shown document.
        Private Sub OnTabChanged(sender As Object, e As EventArgs)
            Dim Tabs = CType(sender, DocumentsHost)
            If mSwitching OrElse Tabs.SelectedTab Is Nothing Then Return
            SetActive(DocOfPage(Tabs.SelectedTab))
        End Sub

        Private Sub OnTabMouseUp(sender As Object, e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then OnTabChanged(sender, e)
            If e.Button = MouseButtons.Right Then ShowMenu(If(Manager IsNot Nothing AndAlso Manager.ContainerControl IsNot Nothing, Manager.ContainerControl.PointToClient(CType(sender, Control).PointToScreen(e.Location)), e.Location))
        End Sub
    End Class

End Namespace
