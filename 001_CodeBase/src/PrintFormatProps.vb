Option Strict Off
Option Explicit On

''' <summary>
''' One printable section of the model data or output window: a tab page and whether it is shown
''' and chosen for printing.
''' </summary>
Friend Class PrintInfo
    Public Text As String
    Public Selected As Boolean
    Public Show As Boolean
    Public NewPage As Boolean
    Public TabPage As C1.Win.C1Command.C1DockingTabPage

    Public Sub New(ByVal Text As String, ByVal Selected As Boolean, ByVal Show As Boolean, ByVal NewPage As Boolean, ByVal TabPage As C1.Win.C1Command.C1DockingTabPage)
        Me.Text = Text
        Me.Selected = Selected
        Me.Show = Show
        Me.NewPage = NewPage
        Me.TabPage = TabPage
    End Sub
End Class

''' <summary>
''' The print and export choices of the model data (InputForm) or output (OutputForm) window: the
''' font, the page options and, per group of tabs, which tab pages are printed. Setup reads the
''' window's tab pages again each time they change; a page keeps its selection by name.
''' </summary>
Friend Class PrintFormatProps
    Public ParentForm As Form
    Public Font As Font
    Public PrintReference As Boolean
    Public PrintSectionNewPage As Boolean
    Public PrintModelDataExtra As Boolean

    Public General As New Dictionary(Of String, PrintInfo)
    Public Pipe As New Dictionary(Of String, PrintInfo)
    Public Junction As New Dictionary(Of String, PrintInfo)
    Public Special As New Dictionary(Of String, PrintInfo)

    Public Sub New(ByVal ParentForm As Form)
        Me.ParentForm = ParentForm
        Me.Font = ParentForm.Font
    End Sub

    ''' <summary>
    ''' Rebuilds the four lists from the given tab controls (Nothing leaves a list empty). Pages
    ''' already listed keep their selection; new pages start selected when SelectNewPages is True.
    ''' Show follows the page's TabVisible.
    ''' </summary>
    Public Sub Setup(ByVal GeneralTab As C1.Win.C1Command.C1DockingTab, ByVal PipeTab As C1.Win.C1Command.C1DockingTab, ByVal JunctionTab As C1.Win.C1Command.C1DockingTab, ByVal SpecialTab As C1.Win.C1Command.C1DockingTab, ByVal SelectNewPages As Boolean)
        General = LoadPages(General, GeneralTab, SelectNewPages)
        Pipe = LoadPages(Pipe, PipeTab, SelectNewPages)
        Junction = LoadPages(Junction, JunctionTab, SelectNewPages)
        Special = LoadPages(Special, SpecialTab, SelectNewPages)
    End Sub

    Private Function LoadPages(ByVal OldList As Dictionary(Of String, PrintInfo), ByVal Tab As C1.Win.C1Command.C1DockingTab, ByVal SelectNewPages As Boolean) As Dictionary(Of String, PrintInfo)
        Dim NewList As New Dictionary(Of String, PrintInfo)
        Dim Page As C1.Win.C1Command.C1DockingTabPage
        Dim Key As String
        Dim Selected As Boolean

        If Tab Is Nothing Then Return NewList

        For Each Page In Tab.TabPages
            Key = Page.Name
            If Key = "" Then Key = Page.Text
            If NewList.ContainsKey(Key) Then Continue For
            Selected = SelectNewPages
            If OldList.ContainsKey(Key) Then Selected = OldList(Key).Selected
            NewList.Add(Key, New PrintInfo(Page.Text, Selected, Page.TabVisible, False, Page))
        Next
        Return NewList
    End Function
End Class
