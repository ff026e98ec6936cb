' Stand-in for ComponentOne C1DockingTab and C1DockingTabPage: a TabControl whose pages can hide their tabs and come back in place.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Class C1DockingTabPage
        Inherits TabPage

        Private _tabVisible As Boolean = True
        Friend OwnerTab As C1DockingTab

        Public Property CaptionText As String = ""
        Public Property TabBackColor As Color = Color.Empty
        Public Property TabBackColorSelected As Color = Color.Empty
        Public Property Image As Image

        ' False takes the page's tab out of the tab strip; True puts it back at its place among the pages.
        Public Property TabVisible As Boolean
            Get
                Return _tabVisible
            End Get
            Set(ByVal value As Boolean)
                _tabVisible = value
                If OwnerTab IsNot Nothing Then OwnerTab.ShowPage(Me, value)
            End Set
        End Property

        Public ReadOnly Property IsSelected As Boolean
            Get
                Return OwnerTab IsNot Nothing AndAlso OwnerTab.SelectedTab Is Me
            End Get
        End Property
    End Class

    Public Class C1DockingTabPages
        Implements IEnumerable

        Private ReadOnly _tab As C1DockingTab

        Friend Sub New(ByVal tab As C1DockingTab)
            _tab = tab
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As C1DockingTabPage
            Get
                Return _tab.AllPages(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As C1DockingTabPage
            Get
                Return _tab.AllPages.FirstOrDefault(Function(p) p.Name = name)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _tab.AllPages.Count
            End Get
        End Property

        Public Sub Add(ByVal page As C1DockingTabPage)
            _tab.Controls.Add(page)
        End Sub

        Public Sub AddRange(ByVal pages As C1DockingTabPage())
            For Each p As C1DockingTabPage In pages
                _tab.Controls.Add(p)
            Next
        End Sub

        Public Sub Remove(ByVal page As C1DockingTabPage)
            _tab.RemovePage(page)
        End Sub

        Public Sub RemoveAt(ByVal index As Integer)
            _tab.RemovePage(_tab.AllPages(index))
        End Sub

        Public Sub Clear()
            For Each p As C1DockingTabPage In _tab.AllPages.ToArray()
                _tab.RemovePage(p)
            Next
        End Sub

        Public Function Contains(ByVal page As C1DockingTabPage) As Boolean
            Return _tab.AllPages.Contains(page)
        End Function

        Public Function IndexOf(ByVal page As C1DockingTabPage) As Integer
            Return _tab.AllPages.IndexOf(page)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _tab.AllPages.GetEnumerator()
        End Function
    End Class

    Public Class C1DockingTab
        Inherits TabControl
        Implements ISupportInitialize

        ' Every page in order, shown or not; the TabControl itself holds only the shown ones.
        Friend ReadOnly AllPages As New List(Of C1DockingTabPage)
        Private ReadOnly _pages As C1DockingTabPages
        Private _moving As Boolean

        Public Property TabsSpacing As Integer
        Public Property TabStyle As TabStyleEnum
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle
        Public Property TabAreaBackColor As Color = Color.Empty
        Public Property Indent As Integer
        Public Property ShowSingleTab As Boolean = True
        ''' <summary>
        ''' ShowTabs and ShowSingleTab are only stored here and change nothing on screen. In
        ''' C1DockingTab, setting ShowTabs to False hides the tab strip, and setting ShowSingleTab
        ''' to False hides it while only one page is present.
        ''' </summary>
        Public Property ShowTabs As Boolean = True
        Public Property ShowCaption As Boolean
        Public Property SplitterWidth As Integer
        Public Property TabAreaSpacing As Integer
        Public Property TabSizeMode As TabSizeModeEnum
        Public Property BorderStyle As BorderStyle

        Public Sub New()
            _pages = New C1DockingTabPages(Me)
        End Sub

        ' Brings the selected tab into the visible strip of tabs.
        Public Sub ScrollToSelectedTab()
            If SelectedTab IsNot Nothing Then SelectTab(SelectedTab)
        End Sub

        Public Shadows ReadOnly Property TabPages As C1DockingTabPages
            Get
                Return _pages
            End Get
        End Property

        Public Shadows Property SelectedTab As C1DockingTabPage
            Get
                Return TryCast(MyBase.SelectedTab, C1DockingTabPage)
            End Get
            Set(ByVal value As C1DockingTabPage)
                If value IsNot Nothing AndAlso MyBase.TabPages.Contains(value) Then MyBase.SelectedTab = value
            End Set
        End Property

        ' The index among all pages, shown or not.
        Public Shadows Property SelectedIndex As Integer
            Get
                Dim p As C1DockingTabPage = SelectedTab
                If p Is Nothing Then Return -1
                Return AllPages.IndexOf(p)
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= AllPages.Count Then
                    MyBase.SelectedIndex = -1
                Else
                    SelectedTab = AllPages(value)
                End If
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If _moving Then Return
            Dim page As C1DockingTabPage = TryCast(e.Control, C1DockingTabPage)
            If page Is Nothing Then Return
            If Not AllPages.Contains(page) Then AllPages.Add(page)
            page.OwnerTab = Me
            If Not page.TabVisible Then ShowPage(page, False)
        End Sub

        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            If _moving Then Return
            Dim page As C1DockingTabPage = TryCast(e.Control, C1DockingTabPage)
            If page Is Nothing Then Return
            AllPages.Remove(page)
            page.OwnerTab = Nothing
        End Sub

        Friend Sub RemovePage(ByVal page As C1DockingTabPage)
            If MyBase.TabPages.Contains(page) Then
                MyBase.TabPages.Remove(page)
            Else
                AllPages.Remove(page)
                page.OwnerTab = Nothing
            End If
        End Sub

        Friend Sub ShowPage(ByVal page As C1DockingTabPage, ByVal visible As Boolean)
            Dim shown As Boolean = MyBase.TabPages.Contains(page)
            If visible = shown Then Return
            _moving = True
            Try
                If visible Then
                    Dim pos As Integer = 0
                    For Each p As C1DockingTabPage In AllPages
                        If p Is page Then Exit For
                        If MyBase.TabPages.Contains(p) Then pos += 1
                    Next
                    MyBase.TabPages.Insert(pos, page)
                Else
                    MyBase.TabPages.Remove(page)
                    ' Mono keeps the index of a selected page taken out, and the page that comes to
                    ' hold it stays hidden; the selected page shows, as when it is selected. Before the
                    ' handle is made Mono shows only the page then selected, so none is shown here.
                    If IsHandleCreated AndAlso MyBase.SelectedTab IsNot Nothing Then CType(MyBase.SelectedTab, Control).Visible = True
                End If
            Finally
                _moving = False
            End Try
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
