''' <summary>
''' Gives list boxes a "Copy" command: for each list enabled with SetRENVEVIAListCopyEnabled a
''' right-click menu item and Ctrl+C put the selected lines (all lines when none is selected) on the
''' clipboard, one per line.
''' </summary>
<System.ComponentModel.ProvideProperty("RENVEVIAListCopyEnabled", GetType(ListBox))>
Public Class RENVEVIAListCopy
    Inherits System.ComponentModel.Component
    Implements System.ComponentModel.IExtenderProvider

    ''' <summary>
    ''' Maps each enabled list to the menu made for it, so that disabling can tell whether the list
    ''' still shows that menu.
    ''' </summary>
    Private mLists As New Dictionary(Of ListBox, ContextMenuStrip)

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        container.Add(Me)
    End Sub

    Public Function CanExtend(extendee As Object) As Boolean Implements System.ComponentModel.IExtenderProvider.CanExtend
        Return TypeOf extendee Is ListBox
    End Function

    Public Function GetRENVEVIAListCopyEnabled(ByVal List As ListBox) As Boolean
        Return mLists.ContainsKey(List)
    End Function

    Public Sub SetRENVEVIAListCopyEnabled(ByVal List As ListBox, ByVal Enabled As Boolean)
        ' Setting the state the list already has does nothing, so no second menu or KeyDown
        ' handler is attached.
        If Enabled = mLists.ContainsKey(List) Then Exit Sub
        If Enabled Then
            Dim Menu As New ContextMenuStrip
            Dim Item As New ToolStripMenuItem("Copy")
            AddHandler Item.Click, Sub() CopyList(List)
            Menu.Items.Add(Item)
            ' A list that already has its own menu keeps it, and then only Ctrl+C copies.
            If List.ContextMenuStrip Is Nothing Then List.ContextMenuStrip = Menu
            AddHandler List.KeyDown, AddressOf List_KeyDown
            mLists.Add(List, Menu)
        Else
            ' The menu is removed only while it is still the one this component gave.
            If List.ContextMenuStrip Is mLists(List) Then List.ContextMenuStrip = Nothing
            RemoveHandler List.KeyDown, AddressOf List_KeyDown
            mLists.Remove(List)
        End If
    End Sub

    Private Sub List_KeyDown(sender As Object, e As KeyEventArgs)
        If e.Control AndAlso e.KeyCode = Keys.C Then
            CopyList(CType(sender, ListBox))
            e.Handled = True
        End If
    End Sub

    Private Sub CopyList(ByVal List As ListBox)
        Dim Lines As New System.Text.StringBuilder
        ' With no selection every item is copied: three items and none selected give three lines.
        Dim Items As IEnumerable = If(List.SelectedItems.Count > 0, CType(List.SelectedItems, IEnumerable), List.Items)
        For Each o As Object In Items
            Lines.AppendLine(List.GetItemText(o))
        Next
        ' An empty list leaves the clipboard as it was.
        If Lines.Length > 0 Then Clipboard.SetText(Lines.ToString)
    End Sub

End Class
