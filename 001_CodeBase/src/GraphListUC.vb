' Builds and maintains the tree of graph folders and saved graph items from CurrentGraphGroups and
' CurrentGraphSets, and keeps each set's Group and Index in step with its position in the tree.
' Commands here add, rename, duplicate, move, save and delete list items, and they load items in
' one of three ways: one per tab, tiled in one tab, or stacked into one graph. They can also print
' or export items through a temporary graph tab. SetCMList enables the list's menu commands from
' whatever is selected. Long operations are bracketed by GraphProcessStart and GraphProcessEnd,
' which share FormCancel and prevAutoShowGuide and must be called in pairs. Most edits end in
' GraphStateLoadList, which clears and rebuilds every node, so a node held from before that call
' belongs to the old tree.
Imports System.Drawing.Imaging

Friend Class GraphListUC

    Private Lastindex As Integer
    Dim txtDirections As String = ""
    ''' <summary>
    ''' Wait form opened by GraphProcessStart and closed by GraphProcessEnd; each Start that does
    ''' not suppress it replaces the form held here, so End only closes the latest one.
    ''' </summary>
    Dim FormCancel As CancelForm
    ''' <summary>
    ''' Guide auto-show setting that GraphProcessEnd writes back; GraphProcessStart overwrites it,
    ''' so a second Start before the matching End would store the already-cleared False.
    ''' </summary>
    Dim prevAutoShowGuide As Boolean

    Private DoubleClicked As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree in four steps. Folders come first, in the order of the sort key
    ''' below. Each graph set is then placed under its folder by Index. The first folder is
    ''' selected. Finally, SetGroupsAndIndexes writes the resulting positions back into the groups
    ''' and sets. Every node is a new object, so callers must find any node again after calling
    ''' this.
    ''' </summary>
    Public Sub GraphStateLoadList()
        Dim nItem As CGraphGroup
        Dim nNode, parentnode, tmpNode As TreeNode
        Dim gSet As CGraphSet
        Dim tmpHash As Hashtable
        Dim gNode As TreeNode
        Dim nodeadded As Boolean
        Dim i, tmp As Integer
        ' Ordinal comparer, so keys compare by character code; with the zero-padded index in
        ' front, folders sort by Index numerically and then by Name.
        Dim tmpGroups As New SortedList(Of String, TreeNode)(StringComparer.Ordinal)

        lst_Current.Nodes.Clear()
        lst_Current.ImageList = GraphIcons

        For Each nItem In CurrentGraphGroups.Values
            ' The default folder has an empty Name and shows its DisplayName instead; every other
            ' folder shows its Name, which is also its key in CurrentGraphGroups.
            If nItem.Name = "" Then
                nNode = New TreeNode(nItem.DisplayName)
            Else
                nNode = New TreeNode(nItem.Name)
            End If
            ' Image 11 is the folder icon; DrawNode later shifts it by the loaded or changed
            ' offset when it paints the node.
            nNode.ImageIndex = 11
            nNode.SelectedImageIndex = 11
            ' Example key: Index 3 with Name 'Pumps' gives '0000000003', a tab, then 'Pumps', so
            ' Index 3 sorts before Index 12 ('0000000012'), which plain text order of '3' and '12'
            ' would not do. Two folders with the same Index and Name would make SortedList.Add
            ' throw.
            nNode.Tag = nItem
            ' Folders are ordered by Index, padded to ten digits, and then by Name after a tab.
            tmpGroups.Add(nItem.Index.ToString("D10") & vbTab & nItem.Name, nNode)
        Next

        ' Maps each folder's Name to its node so graph sets can find their parent by Group; the
        ' default folder is found under the empty key.
        tmpHash = New Hashtable
        For Each tmpNode In tmpGroups.Values
            lst_Current.Nodes.Add(tmpNode)
            tmpHash.Add(CType(tmpNode.Tag, CGraphGroup).Name, tmpNode)
        Next

        'Add each graphset to tree nodes
        For Each gSet In CurrentGraphSets
            ' The set's GraphType doubles as its base icon index; DrawNode replaces it with the
            ' loaded, changed or unloaded variant when the node is painted.
            gNode = New TreeNode(gSet.Name)
            gNode.Tag = gSet
            gNode.ImageIndex = gSet.GraphType
            gNode.SelectedImageIndex = gSet.GraphType

            'Add handler to listen for property changes
            RemoveHandler gSet.PropertiesChanged, AddressOf PropsChanged
            ' Removing first keeps a single subscription per set even though this runs on every
            ' reload; removing a handler that was never added does nothing.
            AddHandler gSet.PropertiesChanged, AddressOf PropsChanged

            ' A set whose Group names no existing folder falls into the default folder, so the
            ' empty-keyed folder must exist or parentnode is Nothing on the lines below.
            If tmpHash.ContainsKey(gSet.Group) Then
                parentnode = CType(tmpHash.Item(gSet.Group), TreeNode)
            Else
                parentnode = CType(tmpHash.Item(""), TreeNode)
            End If

            If parentnode.Nodes.Count = 0 Then
                parentnode.Nodes.Add(gNode)
            Else
                ' Children stay ordered by Index: the new node goes before the first child whose
                ' Index is equal or greater. Example: children with Index 0, 2 and 5 and a new set
                ' with Index 3 put it at position 2, before the 5; with Index 7 no child qualifies
                ' and it is appended below.
                nodeadded = False

                'Loop through child nodes to add it
                For i = 0 To parentnode.Nodes.Count - 1
                    tmp = CType(parentnode.Nodes(i).Tag, CGraphSet).Index

                    'insert node at the right place
                    If tmp >= gSet.Index Then
                        parentnode.Nodes.Insert(i, gNode)
                        nodeadded = True
                        Exit For
                    End If

                Next

                'Add the node at end if hasn't been added yet
                If nodeadded = False Then
                    parentnode.Nodes.Add(gNode)
                End If
            End If
        Next

        lst_Current.ExpandAll()

        ' Selects the first folder; the overloads below then replace the selection with what their
        ' caller asked for.
        If lst_Current.Nodes.Count <> 0 Then
            lst_Current.SelectedNode = lst_Current.Nodes(0)
        End If

        ' Indexes are renumbered to tree positions, so after a reload they run 0, 1, 2 and so on
        ' in each folder, whatever gaps or large placeholder values (1000, 99999) they held
        ' before.
        SetGroupsAndIndexes()

    End Sub

    Private Sub lst_Current_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles lst_Current.BeforeSelect

    End Sub

    ''' <summary>
    ''' Writes the tree back into the data: each folder's Index becomes its position among folders,
    ''' each set's Index its position within its folder, and each set's Group the folder it sits
    ''' under. Node moves change only the tree, so this must run after them.
    ''' </summary>
    Public Sub SetGroupsAndIndexes()
        For Each parentnode As System.Windows.Forms.TreeNode In lst_Current.Nodes
            CType(parentnode.Tag, CGraphGroup).Index = parentnode.Index
            For Each node As System.Windows.Forms.TreeNode In parentnode.Nodes
                Dim gSet As CGraphSet = CType(node.Tag, CGraphSet)
                gSet.Index = node.Index
                ' The default folder is recognised by its empty Name and stored as Group ''; its
                ' node text is the DisplayName, which is not a key in CurrentGraphGroups, so the
                ' text cannot be used for it.
                If CType(node.Parent.Tag, CGraphGroup).Name.Trim.ToUpper = "" Then
                    gSet.Group = ""
                Else
                    gSet.Group = node.Parent.Text
                End If
            Next
        Next
    End Sub

    Sub PropsChanged(ByVal GS As CGraphSet)

    End Sub

    ''' <summary>
    ''' Overload called with 0 after deletes and with -1 at load: -1 leaves nothing selected, and
    ''' any other value selects the first folder when the tree has one. The number is not used as a
    ''' position.
    ''' </summary>
    Public Sub GraphStateLoadList(ByVal setindex As Integer)
        'Loads the treeview with graph state data

        GraphStateLoadList()

        Try
            If setindex = -1 Then
                lst_Current.SelectedNode = Nothing
            ElseIf lst_Current.Nodes.Count > 0 Then
                lst_Current.SelectedNode = lst_Current.Nodes(0)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Overload that reloads and then reselects a folder or item by its text, so renamed, moved and
    ''' new entries stay selected after the rebuild; a failed lookup is ignored.
    ''' </summary>
    Public Sub GraphStateLoadList(ByVal NodeText As String)
        'Loads the treeview with graph state data

        GraphStateLoadList()

        Try
            lst_Current.SelectedNode = FindTreeNodeByText(lst_Current, NodeText)
        Catch ex As Exception
            'No items in List
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected node one place up. A graph item at the top of its folder moves to the end
    ''' of the previous folder, or stays put in the first folder. Any other item or folder swaps
    ''' with the node above it. SetGroupsAndIndexes then stores the new positions.
    ''' </summary>
    Public Sub menumoveGraphUp()
        Dim currnode, parentnode As TreeNode
        Dim i As Integer


        currnode = lst_Current.SelectedNode
        If currnode Is Nothing Then Exit Sub


        If currnode.Level = 1 Then
            parentnode = currnode.Parent
            If currnode.Index = 0 Then
                If parentnode.PrevNode IsNot Nothing Then
                    'remove and add to prev node
                    parentnode.Nodes.Remove(currnode)
                    parentnode.PrevNode.Nodes.Add(currnode)
                    ' The moved node is selected again so follow-up commands still act on it.
                    lst_Current.SelectedNode = currnode
                End If
            Else
                ' Remove, then Insert at i - 1. Example: an item at index 3 is removed, which
                ' leaves items 0 to 2 where they were. It is then reinserted at 2, which swaps it
                ' with its former upper neighbour.
                i = currnode.Index
                'remove and add to current index -1
                parentnode.Nodes.Remove(currnode)
                parentnode.Nodes.Insert(i - 1, currnode)
                lst_Current.SelectedNode = currnode
            End If
            SetGroupsAndIndexes()

        Else
            If currnode.Index <> 0 Then
                i = currnode.Index
                lst_Current.Nodes.Remove(currnode)
                lst_Current.Nodes.Insert(i - 1, currnode)
                lst_Current.SelectedNode = currnode
            End If
            SetGroupsAndIndexes()
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the move-up command: a graph item at the bottom of its folder goes to the top of
    ''' the next folder unless this is the last folder; other items and folders swap with the node
    ''' below.
    ''' </summary>
    Public Sub menuMoveGraphDown()
        Dim currnode, parentnode As TreeNode
        Dim i As Integer


        currnode = lst_Current.SelectedNode
        If currnode Is Nothing Then Exit Sub


        If currnode.Level = 1 Then
            parentnode = currnode.Parent
            If currnode.Index = parentnode.Nodes.Count - 1 Then
                If parentnode.NextNode Is Nothing Then Exit Sub
                'remove and add to next node
                parentnode.Nodes.Remove(currnode)
                parentnode.NextNode.Nodes.Insert(0, currnode)
                lst_Current.SelectedNode = currnode
            Else
                i = currnode.Index
                'remove and add to current index +1
                parentnode.Nodes.Remove(currnode)
                ' Example: an item at index 1 of four is removed, leaving three, and reinserted at
                ' 2, which puts it after the item that was at index 2.
                parentnode.Nodes.Insert(i + 1, currnode)
                lst_Current.SelectedNode = currnode
                SetGroupsAndIndexes()
            End If
        Else
            If currnode.Index = lst_Current.Nodes.Count - 1 Then Exit Sub
            i = currnode.Index
            lst_Current.Nodes.Remove(currnode)
            lst_Current.Nodes.Insert(i + 1, currnode)
            lst_Current.SelectedNode = currnode
            SetGroupsAndIndexes()
        End If

    End Sub

    ''' <summary>
    ''' Recomputes visibility, enabled state and captions of the graph list commands from the
    ''' current selection, rebuilds the Move To Folder submenu for a selected item, and sets the
    ''' graph window's replace-in-list command. It runs after selection changes, right clicks and
    ''' every GraphProcessEnd.
    ''' </summary>
    Public Sub SetCMList()
        Dim menu As C1.Win.C1Command.C1CommandLink
        Dim gs As CGraphSet
        Dim gg As String
        Dim menucommand, tmpcommand As C1.Win.C1Command.C1Command
        Dim tmplink As C1.Win.C1Command.C1CommandLink
        Dim tmp As String
        ' Captions come from LanguageObj, so nothing is done until it exists.
        If LanguageObj Is Nothing Then Exit Sub

        ' Every link of the list's command menu starts disabled but visible; the branches below
        ' enable what fits the selection, and the complexity setting hides some again.
        For Each menu In CType(FORMMenus.ts_GraphList, C1.Win.C1Command.C1CommandMenu).CommandLinks
            menu.Command.Enabled = False
            menu.Command.Visible = True
        Next

        FORMMenus.tsb_GraphList.Border.Width = 0

        ' At complexity 100 or more the tab-based and folder-editing commands are hidden, leaving
        ' the same-tab and same-graph folder loads.
        If ComplexityLevel >= 100 Then
            FORMMenus.tb_gr_LoadInNewTab.Visible = False
            FORMMenus.tb_Gr_LoadSetsInNewTabs.Visible = False
            FORMMenus.tb_gr_LoadSetsSame.Visible = True
            FORMMenus.tb_gr_LoadAllInSameGraph.Visible = True
            FORMMenus.tb_gr_AddNewGroup.Visible = False
            FORMMenus.tb_gr_MovetoGroup.Visible = False
            FORMMenus.tb_gr_NewGroup.Visible = False
        End If

        ' With nothing selected the commands stay as set above.
        If lst_Current.SelectedNode Is Nothing Then
        ElseIf TypeOf (lst_Current.SelectedNode.Tag) Is CGraphGroup Then
            'a folder is selected
            FORMMenus.tb_Gr_Rename.Enabled = True
            FORMMenus.tb_gr_AddNewGroup.Enabled = True
            FORMMenus.tb_gr_delete.Enabled = True

            ' The complexity setting also hides reordering and deleting of folders.
            If ComplexityLevel >= 100 Then
                FORMMenus.tb_gr_GraphMoveDown.Visible = False
                FORMMenus.tb_gr_GraphMoveUp.Visible = False
                FORMMenus.tb_gr_delete.Visible = False
            End If

            If lst_Current.SelectedNode.Nodes.Count > 0 Then
                'Folder has children
                FORMMenus.tb_gr_FolderLoad.Enabled = True
                FORMMenus.tb_gr_LoadSetsSame.Enabled = True
                FORMMenus.tb_Gr_LoadSetsInNewTabs.Enabled = True
                FORMMenus.tb_gr_GroupLoadLayout.Enabled = True
                FORMMenus.tb_gr_GroupSaveLayout.Enabled = True
                FORMMenus.tb_gr_FolderLoadMenu.Enabled = True
                FORMMenus.tb_gr_FolderCloseItems.Enabled = True
                FORMMenus.tb_gr_GraphDeleteItems.Enabled = True
                FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = True
                Dim tunit As String = ""
                Dim firstrun As Boolean = True

                ' Loading all items into one graph requires every item to have at most one
                ' parameter set, and every item to share the first item's non-empty XUnits.
                ' Example: XUnits 'ft', 'ft', 'm' disable it at the third item. If the first
                ' item's XUnits is empty, tunit stays empty and the check below disables it.
                For Each tnode As TreeNode In lst_Current.SelectedNode.Nodes
                    If CType(tnode.Tag, CGraphSet).Multiparams.Count > 1 Then
                        FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = False
                    End If

                    If tunit = "" Then
                        tunit = CType(tnode.Tag, CGraphSet).XUnits
                    Else
                        If tunit = CType(tnode.Tag, CGraphSet).XUnits Then
                        Else
                            FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = False
                        End If
                    End If

                    If tunit = "" Then
                        FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = False
                    End If

                Next

                ' With the multi-scenario feature on, a multi-scenario folder offers its own
                ' command and item deletion; the ordinary folder loads and layout commands are
                ' switched off for it.
                If EnableMisaVoFeatures Then
                    FORMMenus.tb_gr_MultiScenario.Visible = True

                    If CType(lst_Current.SelectedNode.Tag, CGraphGroup).MultiScenario Then
                        'if selected item is multiscenario option
                        FORMMenus.tb_gr_MultiScenario.Enabled = True

                        FORMMenus.tb_gr_FolderLoad.Enabled = False
                        FORMMenus.tb_gr_LoadSetsSame.Enabled = False
                        FORMMenus.tb_Gr_LoadSetsInNewTabs.Enabled = False
                        FORMMenus.tb_gr_GroupLoadLayout.Enabled = False
                        FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
                        FORMMenus.tb_gr_FolderLoadMenu.Enabled = False
                        FORMMenus.tb_gr_FolderCloseItems.Enabled = False
                        FORMMenus.tb_gr_GraphDeleteItems.Enabled = True
                        FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = False
                    Else
                        FORMMenus.tb_gr_MultiScenario.Enabled = False
                    End If
                Else
                    FORMMenus.tb_gr_MultiScenario.Visible = False
                End If

                ' Close Folder Items is enabled only when at least one item of the folder is open
                ' in a graph tab, matched by trimmed node text.
                FORMMenus.tb_gr_FolderCloseItems.Enabled = False

                For Each tnode As TreeNode In lst_Current.SelectedNode.Nodes
                    If FormGraphTabber.GraphTabInfos.Contains(tnode.Text.Trim) Then
                        FORMMenus.tb_gr_FolderCloseItems.Enabled = True
                    End If
                Next

                ' Layout save and load apply only when the current graph's tiler holds this
                ' folder's group, and then only with a single graph or a second graph whose set
                ' has no name.
                If FORMGraph.docGraphTiler.GraphGroup Is Nothing Then
                    FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
                    FORMMenus.tb_gr_GroupLoadLayout.Enabled = False
                ElseIf FORMGraph.docGraphTiler.GraphGroup.Name = CType(lst_Current.SelectedNode.Tag, CGraphGroup).Name Then
                    'Enable if only one graph or graphgroup is empty
                    Dim graphset As List(Of GraphForm) = FORMGraph.GetGraphs()
                    If graphset.Count > 1 Then
                        If graphset(1).GraphGraphset.Name = "" Then
                            FORMMenus.tb_gr_GroupSaveLayout.Enabled = True
                            FORMMenus.tb_gr_GroupLoadLayout.Enabled = True
                        Else
                            FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
                            FORMMenus.tb_gr_GroupLoadLayout.Enabled = False
                        End If
                    Else
                        FORMMenus.tb_gr_GroupSaveLayout.Enabled = True
                        FORMMenus.tb_gr_GroupLoadLayout.Enabled = True
                    End If

                Else
                    FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
                    FORMMenus.tb_gr_GroupLoadLayout.Enabled = False
                End If


                ' Print preview covers every item of the folder, as the folder branch of
                ' menuPrintAll does.
                FORMMenus.tb_gr_PrintAll.Enabled = True
                FORMMenus.tb_gr_PrintAll.Text = "Print Preview Folder Items"
            End If

            ' The default folder, with its empty Name, cannot be deleted from the menu.
            If CType(lst_Current.SelectedNode.Tag, CGraphGroup).Name = "" Then
                FORMMenus.tb_gr_delete.Enabled = False
            End If

            FORMMenus.tb_Gr_Rename.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Rename Folder", "", "", "", "") & "..."
            FORMMenus.tb_gr_delete.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Delete Folder", "", "", "", "")


            FORMMenus.tb_gr_GraphSetCopy.Enabled = False
            FORMMenus.tb_gr_GraphSetCopy.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Copy Graph Item", "", "", "", "") & "..."
            FORMMenus.tb_gr_GraphMoveUp.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Folder Up", "", "", "", "")
            FORMMenus.tb_gr_GraphMoveDown.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Folder Down", "", "", "", "")

            ' Move Up is enabled for every folder but the first, Move Down for every folder but
            ' the last.
            If lst_Current.SelectedNode.Index = 0 Then
            Else
                FORMMenus.tb_gr_GraphMoveUp.Enabled = True
            End If

            If lst_Current.SelectedNode.Index = lst_Current.Nodes.Count - 1 Then
            Else
                FORMMenus.tb_gr_GraphMoveDown.Enabled = True
            End If

        Else
            'A member of a group is selected
            If FormGraphTabber.GraphTabInfos.Contains(lst_Current.SelectedNode.Text.Trim) Then
                ' An item already open in a graph tab cannot be loaded again from the menu.
                FORMMenus.tb_gr_Load.Enabled = False
                FORMMenus.tb_gr_LoadInNewTab.Enabled = False
            Else
                FORMMenus.tb_gr_Load.Enabled = True
                FORMMenus.tb_gr_LoadInNewTab.Enabled = True
            End If

            ' Folder-level commands do not apply when a single item is selected.
            FORMMenus.tb_gr_FolderLoad.Enabled = False
            FORMMenus.tb_gr_LoadSetsSame.Enabled = False
            FORMMenus.tb_Gr_LoadSetsInNewTabs.Enabled = False

            FORMMenus.tb_gr_GroupLoadLayout.Enabled = False
            FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
            FORMMenus.tb_gr_FolderLoadMenu.Enabled = False
            FORMMenus.tb_gr_FolderCloseItems.Enabled = False
            FORMMenus.tb_gr_GraphDeleteItems.Enabled = False
            FORMMenus.tb_gr_PrintAll.Enabled = True

            FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
            FORMMenus.tb_gr_GroupLoadLayout.Enabled = False


            FORMMenus.tb_gr_AddNewGroup.Enabled = True
            FORMMenus.tb_Gr_Rename.Enabled = True
            FORMMenus.tb_gr_delete.Enabled = True
            FORMMenus.tb_gr_save.Enabled = True
            FORMMenus.tb_gr_MovetoGroup.Enabled = True
            FORMMenus.tb_gr_PrintAll.Text = "Print Preview Selected Graph Item"

            FORMMenus.tb_Gr_Rename.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Rename Graph Item", "", "", "", "") & "..."
            FORMMenus.tb_gr_delete.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Delete Graph Item", "", "", "", "")
            FORMMenus.tb_gr_save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Save Graph", "", "", "", "")
            FORMMenus.tb_gr_MovetoGroup.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Graph Item To Folder", "", "", "", "")


            FORMMenus.tb_gr_GraphMoveUp.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Graph Item Up", "", "", "", "")
            FORMMenus.tb_gr_GraphMoveDown.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Graph Item Down", "", "", "", "")

            FORMMenus.tb_gr_GraphSetCopy.Enabled = True
            FORMMenus.tb_gr_GraphSetCopy.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Duplicate Graph Item", "", "", "", "") & "..."

            ' Move Up needs an item above within the same folder and Move Down one below it.
            If lst_Current.SelectedNode.Index > 0 Then
                FORMMenus.tb_gr_GraphMoveUp.Enabled = True
            End If
            If lst_Current.SelectedNode.Index < (lst_Current.SelectedNode.Parent.Nodes.Count - 1) Then
                FORMMenus.tb_gr_GraphMoveDown.Enabled = True
            End If


        End If

        If lst_Current.SelectedNode Is Nothing Then
        ElseIf lst_Current.SelectedNode.Level = 1 Then

            ' Rebuilds the Move To Folder submenu for the selected item. It gets one command per
            ' other folder, leaving out the item's current folder by a trimmed, upper-case name
            ' comparison, followed by a '<New Folder>' command.
            gs = CType(lst_Current.SelectedNode.Tag, CGraphSet)
            CType(FORMMenus.tb_gr_MovetoGroup, C1.Win.C1Command.C1CommandMenu).CommandLinks.Clear()
            For Each gg In CurrentGraphGroups.Keys
                If gs.Group.Trim.ToUpper = gg.Trim.ToUpper Then Continue For

                tmpcommand = New C1.Win.C1Command.C1Command()


                ' UserData carries the folder key that menuMoveGroup writes into the set's Group;
                ' the default folder shows its DisplayName but its key is ''.
                If gg.Trim = "" Then
                    tmpcommand.Text = CurrentGraphGroups(gg).DisplayName
                    tmpcommand.UserData = ""
                Else
                    tmpcommand.Text = gg
                    tmpcommand.UserData = gg
                End If

                tmplink = New C1.Win.C1Command.C1CommandLink
                tmplink.Command = tmpcommand
                ' Each command is new, so its handler is attached once; the previous commands were
                ' dropped by Clear above.
                AddHandler tmpcommand.Click, AddressOf menuMoveGroup
                CType(FORMMenus.tb_gr_MovetoGroup, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(tmplink)

            Next

            Dim lastcommand As New C1.Win.C1Command.C1Command()
            Dim tmpLastLink As C1.Win.C1Command.C1CommandLink

            lastcommand.Text = "<New Folder>"
            tmpLastLink = New C1.Win.C1Command.C1CommandLink
            tmpLastLink.Command = lastcommand

            ' A separator goes above '<New Folder>' only when other folders were listed; its click
            ' goes straight to menuNewGroup.
            If CType(FORMMenus.tb_gr_MovetoGroup, C1.Win.C1Command.C1CommandMenu).CommandLinks.Count > 0 Then tmpLastLink.Delimiter = True
            AddHandler lastcommand.Click, AddressOf menuNewGroup
            CType(FORMMenus.tb_gr_MovetoGroup, C1.Win.C1Command.C1CommandMenu).CommandLinks.Add(tmpLastLink)
        End If


        ' Replace Graph in List starts disabled on every call. It is enabled only when an item is
        ' selected, a graph is shown, and that graph is unnamed or named differently from the
        ' item, so a graph is never offered to replace the item it was loaded from.
        FORMGraph.tb_gr_SaveOverwrite.Enabled = False
        FORMGraph.tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List", "", "", "", "") & ":"

        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        If lst_Current.SelectedNode.Level = 0 Then Exit Sub

        If FORMGraph.GraphExists = False Then Exit Sub

        If FORMMDI.GraphList.lst_Current.SelectedNode.Level = 0 Then Exit Sub

        If FORMGraph.GraphGraphset.Name = "" Or (FORMGraph.GraphGraphset.Name <> FORMMDI.GraphList.lst_Current.SelectedNode.Text) Then
            FORMGraph.tb_gr_SaveOverwrite.Enabled = True
            ' The caption names the list item that would be replaced.
            FORMGraph.tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List", "", "", "", "") & ": " & lst_Current.SelectedNode.Text

        End If

    End Sub

    ''' <summary>
    ''' Shows the list's command menu at p, in coordinates of the tree control.
    ''' </summary>
    Public Sub ShowCMList(ByVal p As System.Drawing.Point)
        FORMMenus.ts_GraphList.ShowContextMenu(lst_Current, p)
    End Sub

    ''' <summary>
    ''' Runs after each selection: the menus are refreshed first, then a selected graph item brings
    ''' its tab forward; selecting a folder does not change tabs.
    ''' </summary>
    Friend Sub lst_Current_selectednodeChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles lst_Current.AfterSelect
        SetCMList()

        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        If lst_Current.SelectedNode.Level = 0 Then Exit Sub

        Dim tmp As String = lst_Current.SelectedNode.Text.Trim
        FormGraphTabber.ActiveTabSet(lst_Current.SelectedNode.Text.Trim)
        ' Processes pending window messages so the tab switch shows at once.
        Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' The "&lt; Graph Sets" button of the graph toolbar: hides the page of the graph control panel
    ''' that holds this graph list, or shows it again when it is hidden.
    ''' </summary>
    Friend Sub menuHide()
        Dim Page As DevExpress.XtraTab.XtraTabPage = TryCast(Me.Parent, DevExpress.XtraTab.XtraTabPage)
        ' Outside a tab page there is nothing to hide.
        If Page Is Nothing Then Exit Sub
        Page.PageVisible = Not Page.PageVisible
    End Sub

    ''' <summary>
    ''' Renames the selected folder or item through the name dialog. A cancel, an empty name, or a
    ''' name equal to the current one apart from case and surrounding spaces changes nothing.
    ''' </summary>
    Friend Sub menuRename()
        'Perform rename operation - for sets and groups

        If lst_Current.SelectedNode Is Nothing Then Exit Sub

        If TypeOf (lst_Current.SelectedNode.Tag) Is CGraphGroup Then
            Dim gr As CGraphGroup = CType(lst_Current.SelectedNode.Tag, CGraphGroup)
            Dim tmpoldname, newgroupname As String
            Dim tmpNode As TreeNode

            ' The default folder has no Name, so its DisplayName is offered and changed; it keeps
            ' its empty key and its items keep Group ''.
            If gr.Name = "" Then
                tmpoldname = gr.DisplayName
            Else
                tmpoldname = gr.Name
            End If

            newgroupname = GetGraphName(tmpoldname, tmpoldname, "Rename Folder", True, False)

            ' For the default folder gr.Name is empty, so this comparison only matches a name that
            ' is blank after trimming.
            If newgroupname = "" Or ToUpperAFT(newgroupname.Trim) = ToUpperAFT(gr.Name.Trim) Then Exit Sub

            If gr.Name = "" Then
                'default group
                gr.DisplayName = newgroupname
            Else
                'Need to rename groupname in all underlying graph sets
                CurrentGraphGroups.Remove(gr.Name)
                ' The dictionary is keyed by Name, so the group is removed under the old key and
                ' added under the new one; GetGraphName has already made the new name differ from
                ' every other item and folder name.
                gr.Name = newgroupname
                CurrentGraphGroups.Add(gr.Name, gr)

                For Each tmpNode In lst_Current.SelectedNode.Nodes
                    CType(tmpNode.Tag, CGraphSet).Group = newgroupname
                    'Rename group in graphset
                Next
            End If


            ' The reload selects the folder again by its new name.
            GraphStateLoadList(newgroupname)
        Else
            Dim gs As CGraphSet = CType(lst_Current.SelectedNode.Tag, CGraphSet)
            Dim newname, oldname As String
            oldname = gs.Name
            newname = GetGraphName(gs.Name, gs.Name, "Rename Graph", True, False)

            If newname = "" Or ToUpperAFT(newname.Trim) = ToUpperAFT(gs.Name.Trim) Then Exit Sub

            gs.Name = newname

            ' The set is renamed before the reload so its node can be found by the new text.
            GraphStateLoadList(newname)
            'Need to do graph changed event
            If FORMGraph.GraphGraphset.Name = oldname Then
                ' The graph on screen is tied to a list item by name, so it takes the new name
                ' too, and its properties change and tab style are refreshed.
                FORMGraph.GraphGraphset.Name = newname
                FORMGraph.GraphPropertiesChanged(FORMGraph.GraphGraphset)
                FormGraphTabber.SetTabStyles()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the layout of the tiled tab in the active document into the selected folder. The
    ''' selected node must be a folder here, since its Tag is cast to CGraphGroup.
    ''' </summary>
    Friend Sub menuSaveGroupLayout()
        If FormGraphTabber.TabbedView1.ActiveDocument Is Nothing Then Exit Sub
        Dim uc As GraphTilerUC = CType(FormGraphTabber.TabbedView1.ActiveDocument.Control, GraphTilerUC)
        SaveLayout(CType(lst_Current.SelectedNode.Tag, CGraphGroup), uc.GetLayout)

    End Sub

    ''' <summary>
    ''' Records the layout text together with the folder's item count. menuLoadGroupLayout applies a
    ''' layout only when the count still matches, so a layout saved for three tiles is not applied
    ''' after a fourth item is added.
    ''' </summary>
    Friend Sub SaveLayout(ByVal ggroup As CGraphGroup, ByVal Layout As String)
        Dim parentnode As TreeNode
        If lst_Current.SelectedNode.Level = 1 Then
            parentnode = lst_Current.SelectedNode.Parent
        Else
            parentnode = lst_Current.SelectedNode
        End If
        ggroup.GraphCount = parentnode.Nodes.Count
        ggroup.Layout = Layout

    End Sub

    ''' <summary>
    ''' Clears the stored layout of the selected folder, or of the selected item's folder, and
    ''' resets the tiles of the active tiled tab when there is one.
    ''' </summary>
    Friend Sub menuResetGroupLayout()
        Dim parentnode As TreeNode
        If lst_Current.SelectedNode.Level = 1 Then
            parentnode = lst_Current.SelectedNode.Parent
        Else
            parentnode = lst_Current.SelectedNode
        End If

        CType(parentnode.Tag, CGraphGroup).Layout = ""
        If FormGraphTabber.TabbedView1.ActiveDocument Is Nothing Then Exit Sub

        Dim uc As GraphTilerUC = CType(FormGraphTabber.TabbedView1.ActiveDocument.Control, GraphTilerUC)
        uc.ResetGraphs()
    End Sub

    ''' <summary>
    ''' Applies the stored layout of the selected folder, or of the selected item's folder, to the
    ''' tiled tab in the active document.
    ''' </summary>
    Friend Sub menuLoadGroupLayout()
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        Dim parentnode As TreeNode
        Dim grouplayout As String = ""
        Dim count As Integer
        If lst_Current.SelectedNode.Level = 1 Then
            parentnode = lst_Current.SelectedNode.Parent
        Else
            parentnode = lst_Current.SelectedNode
        End If


        grouplayout = CType(parentnode.Tag, CGraphGroup).Layout
        count = CType(parentnode.Tag, CGraphGroup).GraphCount

        ' Nothing is applied when no layout is stored, or when the selected node's child count
        ' differs from the count saved with it. Example: a layout saved with GraphCount 3 and four
        ' children now leaves the tiles as they are.
        If grouplayout = "" Or count <> lst_Current.SelectedNode.Nodes.Count Then Exit Sub

        Dim uc As GraphTilerUC = CType(FormGraphTabber.TabbedView1.ActiveDocument.Control, GraphTilerUC)
        uc.setLayout(grouplayout)
    End Sub

    ''' <summary>
    ''' Moves the selected graph item into a newly named folder, creating the group when no group
    ''' has that key, and reselects the item after the reload.
    ''' </summary>
    Friend Sub menuNewGroup()
        'Create a new group

        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        If lst_Current.SelectedNode.Level <> 1 Then Exit Sub
        Dim gs As CGraphSet = CType(lst_Current.SelectedNode.Tag, CGraphSet)
        Dim newname As String = GetGraphName("", "New Folder", "New Folder", True, False)
        ' A cancel returns '' from GetGraphName and ends here.
        If newname = "" Or ToUpperAFT(newname.Trim) = ToUpperAFT(gs.Name.Trim) Then Exit Sub

        gs.Group = newname
        ' If the key already exists, the item simply joins that folder.
        If CurrentGraphGroups.ContainsKey(newname) = False Then CurrentGraphGroups.Add(newname, New CGraphGroup(newname))

        GraphStateLoadList(newname)
    End Sub

    ''' <summary>
    ''' Creates an empty folder from the name dialog; with the multi-scenario feature on, the
    ''' dialog's checkbox sets ismultiscenario through the ByRef argument of GetGraphName.
    ''' </summary>
    Friend Sub menuAddNewGroup()
        'Create a new group

        Dim ismultiscenario As Boolean = False
        Dim newname As String = GetGraphName("", "New Folder", "New Folder", True, ismultiscenario)
        Dim group As CGraphGroup
        Dim inserted As Boolean
        Dim node As TreeNode

        ' The key check is exact and case-sensitive, unlike the case-folded uniqueness check
        ' inside GetGraphName.
        If newname = "" Or CurrentGraphGroups.Keys.Contains(newname) Then Exit Sub

        node = New TreeNode(newname)
        node.ImageIndex = 11
        node.SelectedImageIndex = 11
        inserted = False
        For i As Integer = 1 To lst_Current.Nodes.Count - 1
            If String.Compare(newname.ToUpper, lst_Current.Nodes(i).Text.Trim, StringComparison.OrdinalIgnoreCase) < 0 Then
                lst_Current.Nodes.Insert(i, node)
                inserted = True
                Exit For
            End If
        Next

        If inserted = False Then
            lst_Current.Nodes.Add(node)
        End If

        ' The group is registered under the node text, which equals newname; the reload that
        ' follows rebuilds the tree from CurrentGraphGroups and selects the new folder.
        group = New CGraphGroup(node.Text)
        group.MultiScenario = ismultiscenario

        CurrentGraphGroups.Add(node.Text, group)

        GraphStateLoadList(node.Text)
    End Sub

    ''' <summary>
    ''' Click handler of the Move To Folder commands built in SetCMList; the clicked command's
    ''' UserData holds the target folder key.
    ''' </summary>
    Friend Sub menuMoveGroup(ByVal o As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        'Move graphset to different group
        Dim newgroup As String

        newgroup = CType(o, C1.Win.C1Command.C1Command).UserData
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        If lst_Current.SelectedNode.Level <> 1 Then Exit Sub

        If newgroup = "<New Folder>" Then
            menuNewGroup()
            Exit Sub
        End If

        Dim gset As CGraphSet = CType(lst_Current.SelectedNode.Tag, CGraphSet)
        gset.Group = newgroup
        ' Index 1000 sorts the item after the folder's existing items on reload, since those carry
        ' positions below 1000 unless the folder holds more than 1000 items. Example: a folder
        ' with items 0 to 4 receives the moved item as its sixth, renumbered 5.
        gset.Index = 1000
        GraphStateLoadList(gset.Name)

    End Sub

    ''' <summary>
    ''' Copies the selected item into a new list item. With MultiScenarioNode given, the copy goes
    ''' into that node's multi-scenario folder, which is the node itself or its parent. That happens
    ''' only when the item's open tab has no unsaved changes and its X and Y units match the
    ''' folder's first item.
    ''' </summary>
    Friend Sub menuDupe(Optional ByVal MultiScenarioNode As TreeNode = Nothing)
        Try
            If lst_Current.SelectedNode Is Nothing Then Exit Sub

            Dim newgs As New CGraphSet
            Dim ogs As CGraphSet = CType(lst_Current.SelectedNode.Tag, CGraphSet)
            Dim newname, group As String
            Dim index As Integer


            ' Properties, format and scenario data are copied through their
            ' GetProperties/SetProperties pairs, and Type separately.
            newgs.SetProperties(ogs.GetProperties)

            newgs.Format.SetProperties(ogs.Format.GetProperties)
            newgs.ScenarioData.SetProperties(ogs.ScenarioData.GetProperties)

            newgs.Type = ogs.Type
            group = ""
            index = 0
            If MultiScenarioNode Is Nothing Then
                newname = GetGraphName("", ogs.Name, "Duplicate Graph", True, False)
            Else
                newname = GetGraphName("", ogs.Name, "Add Multi-Scenario Graph", True, False)
                Dim itemcount As Integer = 0
                Dim firstgraphset As CGraphSet

                ' A target item supplies its folder and its Index, so the copy lands just before
                ' it after the reload, since insertion goes before the first equal Index. A target
                ' folder supplies Index 0, which places the copy at the top.
                If MultiScenarioNode.Level = 1 Then
                    group = CType(MultiScenarioNode.Tag, CGraphSet).Group
                    index = CType(MultiScenarioNode.Tag, CGraphSet).Index
                    itemcount = MultiScenarioNode.Parent.Nodes.Count
                    firstgraphset = CType(MultiScenarioNode.Parent.Nodes(0).Tag, CGraphSet)
                Else
                    group = CType(MultiScenarioNode.Tag, CGraphGroup).Name
                    index = 0
                    itemcount = MultiScenarioNode.Nodes.Count

                    If itemcount > 0 Then
                        firstgraphset = CType(MultiScenarioNode.Nodes(0).Tag, CGraphSet)
                    End If
                End If

                'Handle the case where the current tabbed item has changes
                If CBool(FormGraphTabber.GraphTabInfos(lst_Current.SelectedNode.Text.Trim).Changed) Then
                    ' The copy is taken from the list item, not from the tab, so changes still
                    ' open in the tab would not be carried over; the user must save first.
                    MsgBox("The graph list item you are trying to add has changed.  Save the current graph list item before proceeding.", , AFTAppName)
                    Exit Sub
                End If


                'If the folder is nonempty, check the first graph's xunits and yunits
                If itemcount > 0 Then
                    ' Units are compared as plain strings against the folder's first item, X first
                    ' and then Y; an empty folder accepts any units.
                    If firstgraphset.XUnits = newgs.XUnits Then
                    Else
                        MsgBox("You cannot add the current graph list item to the multi-scenario folder because the units are different than the existing graph items in the multi-scenario folder. " & vbCrLf & vbCrLf & "The current graph list item x-units of '" & newgs.XUnits & "' do not match the Multi-scenario folder x-units of '" & firstgraphset.XUnits & "'.", , AFTAppName)
                        Exit Sub

                    End If

                    If firstgraphset.YUnits = newgs.YUnits Then
                    Else
                        MsgBox("You cannot add the current graph list item to the multi-scenario folder because the units are different than the existing graph items in the multi-scenario folder. " & vbCrLf & vbCrLf & "The current graph list item y-units of '" & newgs.YUnits & "' do not match the Multi-scenario folder y-units of '" & firstgraphset.YUnits & "'.", , AFTAppName)
                        Exit Sub

                    End If
                End If

            End If

            ' newgs.Name still holds the original's name here, so a name equal to it, like a
            ' cancel, ends without adding anything.
            If newname = "" Or ToUpperAFT(newname.Trim) = ToUpperAFT(newgs.Name.Trim) Then Exit Sub

            newgs.Name = newname
            ' The copy goes to the selected folder, or to the selected item's folder; for a
            ' multi-scenario drop the target's group and index replace these.
            If FORMMDI.GraphList.lst_Current.SelectedNode Is Nothing Then
                newgs.Group = ""
            Else
                If FORMMDI.GraphList.lst_Current.SelectedNode.Level = 0 Then
                    newgs.Group = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Tag, CGraphGroup).Name
                Else
                    newgs.Group = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Parent.Tag, CGraphGroup).Name
                End If

                If MultiScenarioNode IsNot Nothing Then
                    newgs.Group = group
                    newgs.Index = index
                End If
            End If
            ' The reload places the copy by Index and selects it by name; any exception in this
            ' method is treated as a cancel and ignored.
            CurrentGraphSets.Add(newgs)

            GraphStateLoadList(newname)
        Catch ex As Exception
            'Canceled
        End Try

    End Sub

    ''' <summary>
    ''' Adds the graph on screen to the list as a new item named through the dialog, and returns
    ''' that name, or '' when the dialog is canceled.
    ''' </summary>
    Friend Function menuNew() As String
        'Show save form to save a new graph
        Dim name As String = ""
        Dim gs As CGraphSet

        name = GetGraphName("", name, "Add to Graph List", True, False)

        If name <> "" Then
            gs = New CGraphSet
            gs.Name = name
            ' Parameters come from the shown graph's set and the format from the graph form
            ' itself.
            gs.SetProperties(FORMGraph.GraphGraphset.GetProperties())
            gs.Format.SetProperties(FORMGraph)
            ' 99999 places the new item after every existing item of its folder on reload, which
            ' then renumbers it to its position.
            gs.Index = 99999

            If FORMMDI.GraphList.lst_Current.SelectedNode Is Nothing Then
                gs.Group = ""
            ElseIf FORMMDI.GraphList.lst_Current.SelectedNode.Level = 0 Then
                gs.Group = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Tag, CGraphGroup).Name
            Else
                gs.Group = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Parent.Tag, CGraphGroup).Name
            End If


            ' The shown graph's set takes the new name and folder, which ties the open tab to the
            ' new list item.
            FORMGraph.GraphGraphset.Name = gs.Name
            FORMGraph.GraphGraphset.Group = gs.Group
            FORMGraph.GraphGraphset.Index = 999
            CurrentGraphSets.Add(gs)

            FormGraphTabber.SetTabStyles()


            GraphStateLoadList(gs.Name)
            ' Repaints the owner-drawn list so the new item shows its tab state.
            FORMMDI.GraphList.Invalidate()


            Return gs.Name
        Else
            Return ""
        End If


    End Function

    ''' <summary>
    ''' Overwrites the selected list item with the parameters held in the graph data form and the
    ''' format of the graph form; folders are ignored.
    ''' </summary>
    Friend Sub menuSave()
        'Update item in list - show save form if multiple
        Dim gs As CGraphSet

        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        If lst_Current.SelectedNode.Level <> 1 Then Exit Sub

        gs = CType(lst_Current.SelectedNode.Tag, CGraphSet)
        gs.SetProperties(FORMGraphData.DataGraphSet.GetProperties())
        gs.Format.SetProperties(FORMGraph)
        GraphStateLoadList(gs.Name)

    End Sub

    ''' <summary>
    ''' Deletes the selected item, with an optional confirmation, or the selected folder with all
    ''' its items, which is always confirmed. An open tab of a deleted item stays open but is
    ''' unlinked: its set name is cleared and a property change is raised for it.
    ''' </summary>
    Friend Sub menuDelete(Optional ByVal Prompt As Boolean = True)
        'Delete a graphset from the list - confirm first

        Dim gs As CGraphSet
        Dim tmp As Object
        If lst_Current.SelectedNode Is Nothing Then
        ElseIf lst_Current.SelectedNode.Level = 1 Then

            'Delete the selected graph
            If lst_Current.SelectedNode.Tag IsNot Nothing Then
                gs = CType(lst_Current.SelectedNode.Tag, CGraphSet)

                If Prompt Then
                    If MsgBox("Are you sure you want to delete Graph: '" & gs.Name & "'?", MsgBoxStyle.OkCancel, "Delete Graph") = vbOK Then
                        CurrentGraphSets.Remove(gs)
                        ' The tab is looked up by the set's exact name.
                        If FormGraphTabber.GraphTabInfos.ContainsKey(gs.Name) Then
                            tmp = FormGraphTabber.GraphTabInfos(gs.Name)
                            Dim tmpinfo As GraphTabber.GraphTabInfo
                            tmpinfo = CType(tmp, GraphTabber.GraphTabInfo)
                            tmpinfo.Graph.GraphGraphset.Name = ""
                            tmpinfo.Graph.GraphPropertiesChanged(tmpinfo.Graph.GraphGraphset)
                        End If

                        ' 0 selects the first folder after the rebuild.
                        GraphStateLoadList(0)
                    End If
                Else
                    CurrentGraphSets.Remove(gs)
                    If FormGraphTabber.GraphTabInfos.ContainsKey(gs.Name) Then
                        tmp = FormGraphTabber.GraphTabInfos(gs.Name)
                        Dim tmpinfo As GraphTabber.GraphTabInfo
                        tmpinfo = CType(tmp, GraphTabber.GraphTabInfo)
                        tmpinfo.Graph.GraphGraphset.Name = ""
                        tmpinfo.Graph.GraphPropertiesChanged(tmpinfo.Graph.GraphGraphset)
                    End If
                    GraphStateLoadList(0)
                End If
            End If

        ElseIf lst_Current.SelectedNode.Level = 0 Then
            'Delete the folder and all of the underlying graph sets
            If lst_Current.SelectedNode.Tag IsNot Nothing Then

                Dim tmpGGroup As CGraphGroup = CType(lst_Current.SelectedNode.Tag, CGraphGroup)
                Dim prompttxt As String

                prompttxt = "Are you sure you want to delete Folder: '" & tmpGGroup.Name & "'?"
                If lst_Current.SelectedNode.Nodes.Count > 0 Then
                    prompttxt &= vbCrLf & vbCrLf & "Note: The graphs in the folder will also be deleted."
                End If

                If MsgBox(prompttxt, MsgBoxStyle.OkCancel, "Delete Folder") = vbOK Then
                    'Need to close all of the tabs associated with the graph set
                    MenuCloseAll(False)

                    ' The folder's open tabs were closed by MenuCloseAll(False) without asking.
                    ' Each item is then removed from CurrentGraphSets, and any tab still found
                    ' under its name is unlinked.
                    For Each gsetnode As TreeNode In lst_Current.SelectedNode.Nodes
                        CurrentGraphSets.Remove(CType(gsetnode.Tag, CGraphSet))
                        If FormGraphTabber.GraphTabInfos.ContainsKey(CType(gsetnode.Tag, CGraphSet).Name) Then
                            tmp = FormGraphTabber.GraphTabInfos(CType(gsetnode.Tag, CGraphSet).Name)
                            Dim tmpinfo As GraphTabber.GraphTabInfo
                            tmpinfo = CType(tmp, GraphTabber.GraphTabInfo)
                            tmpinfo.Graph.GraphGraphset.Name = ""
                            tmpinfo.Graph.GraphPropertiesChanged(tmpinfo.Graph.GraphGraphset)
                        End If
                    Next

                    CurrentGraphGroups.Remove(tmpGGroup.Name)

                    ' A tab found under the folder's own name is unlinked the same way.
                    If FormGraphTabber.GraphTabInfos.ContainsKey(tmpGGroup.Name) Then
                        tmp = FormGraphTabber.GraphTabInfos(tmpGGroup.Name)
                        Dim tmpinfo As GraphTabber.GraphTabInfo
                        tmpinfo = CType(tmp, GraphTabber.GraphTabInfo)
                        tmpinfo.Graph.GraphGraphset.Name = ""
                        tmpinfo.Graph.GraphPropertiesChanged(tmpinfo.Graph.GraphGraphset)
                    End If

                    GraphStateLoadList(0)
                End If
            End If
        End If

        ' Tab styles are refreshed on every path, including cancel and no selection.
        FormGraphTabber.SetTabStyles()

    End Sub

    ''' <summary>
    ''' Prints the selected item, or every item of the selected folder. Each one is drawn into a
    ''' temporary graph tab and captured as a PNG image, and all the images are printed together.
    ''' The temporary tab is then closed and the previously shown graph reactivated by name.
    ''' </summary>
    Public Sub menuPrintAll()
        If lst_Current.SelectedNode Is Nothing Then Exit Sub


        If lst_Current.SelectedNode.Level = 1 Then
            'graph found
            GraphProcessStart(True)
            Try

            Dim pgd As New AFTDiagram
            Dim tmpCancelForm As New CancelForm
            Dim tmpLeft As Integer = 10
            Dim tmpTop As Integer = 10
            ' Name of the graph shown before printing; an unnamed graph is not reactivated
            ' afterwards.
            Dim instance As String = FORMGraph.GraphGraphset.Name

            Application.DoEvents()

            ' A temporary tab receives the graph, so the graph open in the active tab is kept.
            FormGraphTabber.AddNewGraph(Nothing, Nothing, True)
            ' A new CGraphSet built from the list item is loaded into the data form and drawn, as
            ' in the other load paths.
            FORMGraphData.DataGraphSet = New CGraphSet(CType(lst_Current.SelectedNode.Tag, CGraphSet))
            FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
            FORMGraphData.ShowGraph(lst_Current.SelectedNode.Text)
            tmpCancelForm.Close()
            Windows.Forms.Application.DoEvents()

            ' The chart is rendered as a PNG image and cast to Bitmap for the print object list.
            Dim img As System.Drawing.Bitmap = CType(FORMGraph.GraphGetImage(Imaging.ImageFormat.Png), System.Drawing.Bitmap)
            pgd.RENVEVIACustomPrintObjects.Add(img)

            pgd.Margin = New Padding(10)
            ' Page setup slot 4 of PrintPageConfigs is cloned into the diagram and cloned back, so
            ' the diagram and the stored slot never share one object.
            pgd.RENVEVIAPageConfiguration = PrintPageConfigs(4).Clone()
            pgd.RENVEVIACustomPagePrinting = True
            PrintPageConfigs(4) = pgd.RENVEVIAPageConfiguration.Clone()
            pgd.Print()

            FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
            FormGraphTabber.SetTabStyles()

            'reactivate the active tab
            If instance <> "" Then FormGraphTabber.ActiveTabSet(instance)

            Finally
            ' Finally restores the data form and the UI even when drawing fails; the wait form is
            ' suppressed, since GraphProcessStart(True) created none.
            FORMGraphData.Visible = True
            GraphProcessEnd(True, False)
            End Try
        Else
            GraphProcessStart(True)
            ' The data form is hidden while the folder's items are drawn one after another.
            FORMGraphData.Visible = False
            'Use tiler to print all of the graph sets

            Dim tmpdoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument
            Dim tmpCancelForm As New CancelForm
            Dim instance As String = FORMGraph.GraphGraphset.Name
            tmpdoc = FormGraphTabber.AddNewGraph(Nothing, Nothing, True)

            Try
                Dim pgd As New AFTDiagram
                Dim tmpLeft As Integer = 10
                Dim tmpTop As Integer = 10
                Dim count As Integer = 1

                tmpCancelForm.ShowGenericMessage("Print Preview All Graphs", "Generating Graphs...", True)
                tmpCancelForm.Owner = Me
                count = 1
                tmpCancelForm.Show()
                tmpCancelForm.Refresh()

                For Each gnode As TreeNode In lst_Current.SelectedNode.Nodes
                    ' A Cancel DialogResult on the wait form stops the loop; the images gathered
                    ' so far are still printed.
                    If tmpCancelForm.DialogResult = Windows.Forms.DialogResult.Cancel Then Exit For

                    Application.DoEvents()

                    ' Progress counts from 1: the third of five items reads '(3 of 5)'.
                    tmpCancelForm.ShowGenericMessage("Print Preview All Graphs", "Generating Graphs..." & gnode.Text & " (" & count & " of " & lst_Current.SelectedNode.Nodes.Count & ")", True)
                    tmpCancelForm.TopMost = True


                    FORMGraphData.DataGraphSet = New CGraphSet(CType(gnode.Tag, CGraphSet))
                    FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                    FORMGraphData.ShowGraph(gnode.Text)
                    tmpCancelForm.Visible = False
                    Application.DoEvents()

                    'Tile
                    Dim img As System.Drawing.Bitmap = CType(FORMGraph.GraphGetImage(Imaging.ImageFormat.Png), System.Drawing.Bitmap)
                    pgd.RENVEVIACustomPrintObjects.Add(img)
                    count += 1
                    tmpCancelForm.Visible = False
                Next

                pgd.Margin = New Padding(10)
                pgd.RENVEVIAPageConfiguration = PrintPageConfigs(4).Clone()
                pgd.RENVEVIACustomPagePrinting = True
                tmpCancelForm.Close()

                PrintPageConfigs(4) = pgd.RENVEVIAPageConfiguration.Clone()

                pgd.Print()
                FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
                FormGraphTabber.SetTabStyles()
                If instance <> "" Then FormGraphTabber.ActiveTabSet(instance)

            Catch ex As Exception
                ' On failure the temporary tab held in tmpdoc is closed and the error shown; the
                ' UI is restored after the Try either way.
                tmpCancelForm.Close()
                FormGraphTabber.TabbedView1.Controller.Close(tmpdoc)
                FormGraphTabber.SetTabStyles()
                MsgBox(ex.Message, , AFTAppName)
            End Try


            FORMGraphData.Visible = True
            GraphProcessEnd(True, False)
        End If

    End Sub

    ''' <summary>
    ''' Writes a PNG image and a tab-separated text file into the folder path for every item of the
    ''' default folder, drawing each through a temporary graph tab. Any error is kept until the UI
    ''' is restored, then rethrown with the same message.
    ''' </summary>
    Friend Sub BatchExport(ByVal path As String, ByVal Prefix As String)
        FORMMDI.SetActiveForm(FormGraphTabber)

        GraphProcessStart(True)

        Dim tmpdoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument

        FORMGraphData.Visible = False

        tmpdoc = FormGraphTabber.AddNewGraph(Nothing, Nothing, True)
        Dim tmpstr As String = ""
        Dim tmpCancelForm As New CancelForm
        Dim exportError As Exception = Nothing
        Try
            Dim tmpLeft As Integer = 10
            Dim tmpTop As Integer = 10
            Dim count As Integer = 1

            ' Only the first top-level node is examined. If it is the default folder (blank Name)
            ' it is selected; otherwise Exit Try skips the export entirely, and the cleanup below
            ' still runs.
            For Each gnode As TreeNode In lst_Current.Nodes
                If CType(gnode.Tag, CGraphGroup).Name.Trim = "" Then
                    lst_Current.SelectedNode = gnode
                    Exit For
                Else
                    Exit Try
                End If
            Next

            tmpCancelForm.ShowGenericMessage("Export Graph Data and Images", "Generating Graphs...", True)
            tmpCancelForm.Owner = Me
            count = 1
            tmpCancelForm.Show()
            tmpCancelForm.Refresh()

            For Each gnode As TreeNode In lst_Current.SelectedNode.Nodes

                My.Application.DoEvents()

                tmpCancelForm.ShowGenericMessage("Export Graph Data and Images", "Generating Graphs..." & gnode.Text & " (" & count & " of " & lst_Current.SelectedNode.Nodes.Count & ")", True)
                tmpCancelForm.TopMost = True


                FORMGraphData.DataGraphSet = New CGraphSet(CType(gnode.Tag, CGraphSet))
                FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                FORMGraphData.ShowGraph(gnode.Text)
                tmpCancelForm.Visible = False
                My.Application.DoEvents()

                'Write the chart image and data to files
                FORMGraph.GRA_Data.ExportToImage(path & "\" & Prefix & " Graph " & gnode.Index & ".png", System.Drawing.Imaging.ImageFormat.Png)

                ' File names use the item's position in the folder, not its name. Example: with
                ' path 'Exports', Prefix 'Run' and the third item, the files are 'Exports\Run
                ' Graph 2.png' and 'Exports\Run Graph 2.txt'. The text file is written with append
                ' False, so an existing file is replaced.
                tmpstr = GRAPHICS.CopyGraphDataToStr(FORMGraph.GRA_Data, Nothing, vbTab, False)

                My.Computer.FileSystem.WriteAllText(path & "\" & Prefix & " Graph " & gnode.Index & ".txt", tmpstr, False)

                count += 1
                tmpCancelForm.Visible = False
            Next

            tmpCancelForm.Close()


        Catch ex As Exception
            tmpCancelForm.Close()
            exportError = ex
        End Try

        ' Cleanup runs after a success, a failure or the skipped export alike.
        FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
        FormGraphTabber.SetTabStyles()
        FORMGraphData.Visible = True

        GraphProcessEnd(True, False)
        ' The wrapped exception keeps the original as its InnerException.
        If exportError IsNot Nothing Then Throw New Exception(exportError.Message, exportError)


    End Sub

    Private Function RemoveInvalidFileNameChars(Input As String) As String
        For Each k As Char In IO.Path.GetInvalidFileNameChars
            Input = Input.Replace(k, "")
        Next
        Return Input
    End Function

    ''' <summary>
    ''' Closes every open tab of the selected folder's items. When Prompt is True and any of them
    ''' has unsaved changes, the user must confirm first. Returns True when tabs were closed or none
    ''' were open, and False on cancel or on any error, such as no selection.
    ''' </summary>
    Public Function MenuCloseAll(ByVal Prompt As Boolean) As Boolean
        'Method to close all of the tabs selected

        Dim forcechanged As Boolean
        Dim promptresult As Boolean
        Dim tmpcloselist As New List(Of String)

        Try

            For Each node As TreeNode In lst_Current.SelectedNode.Nodes
                If FormGraphTabber.GraphTabInfos.Contains(node.Text.Trim) Then
                    'If the item is a tab, tee up the item to close
                    tmpcloselist.Add(node.Text)
                    If CBool(FormGraphTabber.GraphTabInfos(node.Text.Trim).Changed) Then
                        forcechanged = True
                    End If
                End If
            Next

            If forcechanged And Prompt = True Then
                If MsgBox("This operation will reload one or more open Graphs and discard the changes for those graphs.  Do you want to proceed?", MsgBoxStyle.OkCancel, "Graph Load") = vbOK Then
                    promptresult = True
                Else
                    promptresult = False
                End If

            Else
                promptresult = True
            End If

            If promptresult Then
                'Close graph tabs
                Dim tmp As Object
                ' Names are collected first and the tabs closed afterwards, so no tab is removed
                ' while the node loop is running.
                For Each groupname As String In tmpcloselist
                    tmp = FormGraphTabber.GraphTabInfos(groupname)
                    Dim tmpinfo As GraphTabber.GraphTabInfo
                    tmpinfo = CType(tmp, GraphTabber.GraphTabInfo)

                    FormGraphTabber.CloseOverride = True
                    FormGraphTabber.TabbedView1.Controller.Close(tmpinfo.Tab)

                Next
                Return True
            Else
                Return False
            End If
        Catch

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Empties the selected folder after confirmation and keeps the folder itself. It closes the
    ''' items' tabs without a second prompt, removes each set, and unlinks any tab still found under
    ''' an item's name. Errors are ignored.
    ''' </summary>
    Public Function MenuDeleteAll() As Boolean
        'Delete all of the graph sets

        Try
            If MsgBox("This operation will delete all the Graph Items in the selected Folder.  Do you want to proceed?", MsgBoxStyle.OkCancel, "Graph Load") = vbOK Then
                'Close tabs for all nodes
                MenuCloseAll(False)

                Dim tmpGGroup As CGraphGroup = CType(lst_Current.SelectedNode.Tag, CGraphGroup)
                'Need to delete all items in the folder

                Dim tmp As Object
                Dim tmpinfo As GraphTabber.GraphTabInfo

                For Each gsetnode As TreeNode In lst_Current.SelectedNode.Nodes
                    CurrentGraphSets.Remove(CType(gsetnode.Tag, CGraphSet))
                    If FormGraphTabber.GraphTabInfos.ContainsKey(CType(gsetnode.Tag, CGraphSet).Name) Then
                        tmp = FormGraphTabber.GraphTabInfos(CType(gsetnode.Tag, CGraphSet).Name)

                        tmpinfo = CType(tmp, GraphTabber.GraphTabInfo)
                        tmpinfo.Graph.GraphGraphset.Name = ""
                        tmpinfo.Graph.GraphPropertiesChanged(tmpinfo.Graph.GraphGraphset)
                    End If
                Next

                GraphStateLoadList(0)

            End If
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Opens each item of the selected folder in its own tab once MenuCloseAll(True) has closed the
    ''' folder's open tabs. When the user cancels that prompt, nothing is opened. The last item's
    ''' tab ends active.
    ''' </summary>
    Public Sub menuLoadSetsInNewTabs()
        Dim instancename As String

        GraphProcessStart(False)

        FORMGraphData.Visible = False

        Try
            'close all of the graphs in the tabber
            If MenuCloseAll(True) Then
                'reopen to master
                For Each gnode As TreeNode In lst_Current.SelectedNode.Nodes
                    ' Items still listed as open are skipped.
                    If FormGraphTabber.GraphTabInfos.Contains(gnode.Text.Trim) Then
                    Else
                        Dim tmpdoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument
                        ' Each new tab is given the list item; the data form then draws a copy
                        ' into it, and the property change refreshes the tab.
                        tmpdoc = FormGraphTabber.AddNewGraph(Nothing, CType(gnode.Tag, CGraphSet), False)

                        FORMGraphData.DataGraphSet = New CGraphSet(CType(gnode.Tag, CGraphSet))
                        FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                        FORMGraphData.ShowGraph(gnode.Text)
                        FORMGraph.GraphPropertiesChanged(FORMGraph.GraphGraphset)
                    End If
                    instancename = gnode.Text
                Next
            End If

        Catch ex As Exception
        Finally
            GraphProcessEnd(False, False)
        End Try

        FormGraphTabber.SetTabStyles()
        ' instancename stays Nothing if no item was visited; VB compares a Nothing string as equal
        ' to '', so no tab is activated then.
        If instancename <> "" Then FormGraphTabber.ActiveTabSet(instancename)
        FORMGraphData.Visible = True

    End Sub

    Public Sub menuLoadMultiScenario()

    End Sub


    ''' <summary>
    ''' Tiles all items of the selected folder in one new tab tied to the folder's group. An empty
    ''' folder opens a blank graph tab, and a single item falls back to the one-tab-per-item path.
    ''' Otherwise the folder's open tabs are closed, with confirmation when they have changes. Each
    ''' item is then drawn in its own graph form inside the tiler, and the folder's saved layout is
    ''' applied.
    ''' </summary>
    Public Sub menuLoadSetsInSameTab()

        Dim tmpdoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument

        If lst_Current.SelectedNode Is Nothing Then Exit Sub

        Dim parentnode As TreeNode
        parentnode = lst_Current.SelectedNode

        If parentnode.Nodes.Count < 2 Then
            If parentnode.Nodes.Count = 0 Then
                tmpdoc = FormGraphTabber.AddNewGraph(Nothing, Nothing, True)
            Else
                menuLoadSetsInNewTabs()
            End If
            Exit Sub
        End If

        Dim err As Boolean

        GraphProcessStart(False)

        ' MenuCloseAll returns True when the tabs were closed, so the load goes ahead; False means
        ' the user canceled.
        err = MenuCloseAll(True)

        If err Then

            FORMMDI.displayStatus("Loading Graph...")

            Try

                tmpdoc = FormGraphTabber.AddNewGraph(CType(parentnode.Tag, CGraphGroup), Nothing, True)

                Dim first As Boolean = True
                Dim count As Integer = 1
                Dim tmpTil As GraphTilerUC
                Dim tmpForm As GraphForm

                For Each node As TreeNode In parentnode.Nodes
                    ' count is raised before the status text, which reads '(count - 1) of count':
                    ' the first item shows '1 of 2', the second '2 of 3'.
                    count += 1
                    FORMMDI.displayStatus("Generating Graph..." & (count - 1) & " of " & count & " - " & node.Text)
                    ' The first item draws into the main graph of the new tab; each later one gets
                    ' a new GraphForm added to the same tiler and document, and SetGraphForm makes
                    ' it the target of the next ShowGraph.
                    If first Then
                        first = False
                    Else
                        tmpForm = New GraphForm()

                        ' The tiler is taken from the current graph form once, at the second item,
                        ' and reused for all later forms.
                        If tmpTil Is Nothing Then
                            tmpTil = FORMGraph.docGraphTiler
                        End If
                        tmpForm.docGraphTiler = tmpTil
                        tmpForm.docTabMain = tmpdoc
                        tmpTil.LoadGraph(tmpForm, False)


                        SetGraphForm(tmpForm)
                    End If

                    FORMGraphData.DataGraphSet = New CGraphSet(CType(node.Tag, CGraphSet))
                    FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                    FORMGraphData.ShowGraph(node.Text)

                Next

            Catch ex As Exception
            End Try

            Try
                ' Layout errors are ignored, which leaves the default tiling.
                menuLoadGroupLayout()
            Catch ex As Exception

            End Try
        End If

        FORMMDI.displayStatus("")

        FORMGraphData.Visible = True
        GraphProcessEnd(False, False)

        Windows.Forms.Application.DoEvents()
        ' Stacked formatting is applied to the main graph after pending messages are processed.
        FORMGraph.docGraphTiler.GraphTilerMainUC1.Graph.FormatStackedGraphs()


    End Sub

    ''' <summary>
    ''' Works like the same-tab load but stacks the items into the main graph. The second argument
    ''' of LoadGraph is True for items whose XUnits equal the first item's and False otherwise. A
    ''' folder must be selected.
    ''' </summary>
    Public Sub menuLoadSetsInSameGraph()

        'Load all of the sets into one graph

        If lst_Current.SelectedNode.Nodes.Count < 2 Then
            If lst_Current.SelectedNode.Nodes.Count = 0 Then
                FormGraphTabber.AddNewGraph(Nothing, Nothing, True)
            Else
                menuLoadSetsInNewTabs()
            End If
            Exit Sub
        End If
        Dim err As Boolean
        Dim tmpdoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument

        GraphProcessStart(False)

        FORMGraphData.Visible = False

        err = MenuCloseAll(True)


        If err Then

            FORMMDI.displayStatus("Loading Graph...")

            Try

                tmpdoc = FormGraphTabber.AddNewGraph(CType(lst_Current.SelectedNode.Tag, CGraphGroup), Nothing, True)

                Dim first As Boolean = True
                Dim count As Integer = 1
                Dim tmpTil As GraphTilerUC
                Dim tmpForm As GraphForm
                Dim ScaleTilt As String

                For Each node As TreeNode In lst_Current.SelectedNode.Nodes
                    count += 1
                    FORMMDI.displayStatus("Generating Graph..." & (count - 1) & " of " & count & " - " & node.Text)
                    If first Then
                        first = False
                        ' ScaleTilt holds the first item's XUnits as the reference; example, with
                        ' 'ft', 'ft', 'm' the second item is loaded with True and the third with
                        ' False.
                        ScaleTilt = CType(node.Tag, CGraphSet).XUnits
                    Else
                        tmpForm = New GraphForm()

                        If tmpTil Is Nothing Then
                            tmpTil = FORMGraph.docGraphTiler
                        End If
                        tmpForm.docGraphTiler = tmpTil
                        tmpForm.docTabMain = tmpdoc

                        If CType(node.Tag, CGraphSet).XUnits = ScaleTilt Then
                            tmpTil.LoadGraph(tmpForm, True)
                        Else
                            tmpTil.LoadGraph(tmpForm, False)
                        End If


                        SetGraphForm(tmpForm)
                    End If

                    FORMGraphData.DataGraphSet = New CGraphSet(CType(node.Tag, CGraphSet))
                    FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                    FORMGraphData.ShowGraph(node.Text)

                Next

                ' The tiler's main graph is made active once all items are loaded.
                tmpTil.MainGraphActive(tmpTil.GraphTilerMainUC1.Graph)

            Catch ex As Exception
            End Try

            Try
                Windows.Forms.Application.DoEvents()
                ' Stacked formatting runs twice, each time after pending messages are processed;
                ' errors are ignored.
                FORMGraph.docGraphTiler.GraphTilerMainUC1.Graph.FormatStackedGraphs()
                Windows.Forms.Application.DoEvents()
                FORMGraph.docGraphTiler.GraphTilerMainUC1.Graph.FormatStackedGraphs()

            Catch ex As Exception
            End Try
        End If

        FORMMDI.displayStatus("")
        FORMGraphData.Visible = True

        GraphProcessEnd(False, False)

    End Sub


    ''' <summary>
    ''' Loads the selected item into the current graph tab. An item of a multi-scenario folder goes
    ''' through LoadGraphData, and any other item is loaded as a copy with AutoRun set. Folders load
    ''' nothing.
    ''' </summary>
    Friend Sub menuLoad()
        'Load data in the base form
        Try
            If lst_Current.SelectedNode Is Nothing Then Exit Sub

            ' The Finally below runs GraphProcessEnd on every exit from the Try, including the
            ' Exit Sub above.
            GraphProcessStart()
            If lst_Current.SelectedNode.Level = 1 Then

                If CType(lst_Current.SelectedNode.Parent.Tag, CGraphGroup).MultiScenario Then
                    LoadGraphData(True, False)
                Else
                    Dim tmp As TreeNode

                    tmp = lst_Current.SelectedNode
                    FORMGraphData.DataGraphSet = New CGraphSet(CType(tmp.Tag, CGraphSet))

                    FORMGraphData.AutoRun = True
                    FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                    FORMGraphData.ShowGraph(tmp.Text)
                End If
            End If
        Catch ex As Exception

        Finally
            GraphProcessEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected item into a new tab through LoadGraphData, between GraphProcessStart and
    ''' GraphProcessEnd.
    ''' </summary>
    Friend Sub menuLoadIntoNewTab()
        Try
            GraphProcessStart()
            LoadGraphData(True, True)
        Catch ex As Exception

        Finally
            GraphProcessEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Auxiliary graph formatting: the format menu of the graph shown for its whole graph area (back
    ''' colour and fonts), as its toolbar opens the menus of its title and axes.
    ''' </summary>
    Friend Sub menuGraphFormat()
        FORMGraph.SetupFormatMenu(GraphForm.GraphAreaEnum.Graph, False)
        ' The format menu opens a third of the way into the chart; example, a 900 by 600 chart
        ' gives the point (300, 200).
        FORMGraph.cmGraphObject.ShowContextMenu(FORMGraph.GRA_Data, New Point(CInt(FORMGraph.GRA_Data.Width / 3), CInt(FORMGraph.GRA_Data.Height / 3)))
    End Sub

    Friend Sub menuFormatEasy()
        FORMGraph.MenuFormatEasy()
    End Sub

    ''' <summary>
    ''' A double-click on a graph item loads it. A closed item opens in a new tab. An open,
    ''' unchanged item reloads in its tab, except that a tab stacked from a folder loads nothing. An
    ''' open, changed item reloads only after confirmation.
    ''' </summary>
    Private Sub lst_Current_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles lst_Current.NodeMouseDoubleClick

        ' Double-clicks while the guide form is deactivating are ignored.
        If FormGraphGuide.DeActivating Then
            Exit Sub
        End If

        If lst_Current.SelectedNode Is Nothing Then
            Exit Sub
        End If

        ' Paths below that skip GraphProcessStart still have End restore the current guide setting.
        prevAutoShowGuide = COMPDATA.GuideSettings.AutoShowGraphGuide
        Try

            If lst_Current.SelectedNode.Level = 1 Then
                If FormGraphTabber.GraphTabInfos.Contains(lst_Current.SelectedNode.Text.Trim) Then
                    If CBool(FormGraphTabber.GraphTabInfos(lst_Current.SelectedNode.Text.Trim).Changed) Then
                        If MsgBox("Reloading this Graph will discard your changes.  Do you want to proceed?", MsgBoxStyle.OkCancel, "Graph Load") = vbOK Then
                            GraphProcessStart(False)
                            LoadGraphData(True, False)
                        End If
                    ElseIf CBool(FormGraphTabber.GraphTabInfos(lst_Current.SelectedNode.Text.Trim).StackedFromFolder) Then

                    Else
                        GraphProcessStart(False)
                        LoadGraphData(True, False)
                    End If
                Else
                    GraphProcessStart(False)
                    LoadGraphData(True, True)
                End If
            End If


            ' CheckChanges runs after every branch, folder double-clicks included.
            FORMGraph.CheckChanges()
        Catch ex As Exception
        Finally
            GraphProcessEnd()

        End Try

    End Sub


    ''' <summary>
    ''' Enters busy mode for a long graph operation. It can show a wait form, sets the wait cursor,
    ''' turns guide auto-show off, and locks the main controls and six docked windows. Each call
    ''' must be followed by GraphProcessEnd, which undoes all of it.
    ''' </summary>
    Public Sub GraphProcessStart(Optional ByVal SuppressCancelForm As Boolean = False)
        If SuppressCancelForm = False Then
            ' The form is kept in FormCancel for End to close; with SuppressCancelForm True an
            ' older form held there is left as it is.
            FormCancel = New CancelForm
            FormCancel.Show()
            FormCancel.ShowGenericMessage(AFTAppName, "Please wait...", False)
            FormCancel.BringToFront()
        End If
        Cursor = Cursors.WaitCursor

        ' Saved before it is cleared, so End can restore it.
        prevAutoShowGuide = COMPDATA.GuideSettings.AutoShowGraphGuide
        COMPDATA.GuideSettings.AutoShowGraphGuide = False

        FORMMDIControls.Enabled = False
        FORMMDI.ts_Main.Enabled = False
        FORMMDI.tsb_Common.Enabled = False
        ' AllowActivate False keeps these six documents from being activated while the operation
        ' runs.
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False

    End Sub

    ''' <summary>
    ''' Leaves busy mode by unlocking the controls and windows. It refreshes the menus, formatting,
    ''' tab styles, the tiler's graphs and the list commands. It closes the wait form and signals
    ''' the active graph change, unless either is suppressed, then restores the guide setting. Pass
    ''' the same SuppressCancelForm as to Start.
    ''' </summary>
    Public Sub GraphProcessEnd(Optional ByVal SuppressCancelForm As Boolean = False, Optional ByVal SuppressActiveGraphChange As Boolean = False)
        Cursor = Cursors.Default

        FORMMDIControls.Enabled = True
        FORMMDI.ts_Main.Enabled = True
        FORMMDI.tsb_Common.Enabled = True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        ChangeMenus(4)
        SetGraphFormChild(FORMGraph)
        FORMGraphFormatting.reInitAll()

        FormGraphTabber.SetTabStyles()
        ' Pending messages are processed before the tiler reloads its graphs.
        Windows.Forms.Application.DoEvents()
        FORMGraph.docGraphTiler.LoadGraphs()
        SetCMList()
        If SuppressCancelForm = False Then
            If FormCancel IsNot Nothing Then
                FormCancel.Close()
            End If
        End If
        If SuppressActiveGraphChange = False Then
            FormGraphTabber.activeGraphChanged(FORMGraph)
        End If

        ' The guide setting is restored only after all of the refresh calls above have run.
        COMPDATA.GuideSettings.AutoShowGraphGuide = prevAutoShowGuide

    End Sub


    ''' <summary>
    ''' On load, sets fonts, the list toolbar and a window icon made from a menu image, then fills
    ''' the tree for the first time with nothing selected; load errors are ignored.
    ''' </summary>
    Private Sub GraphListUC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        AddToolBar(Me, FORMMenus.tsb_GraphList)
        Dim icon1 As New Bitmap(FORMMenus.tb_GR_FormatDetail.Image)
        ' GetHicon creates an icon handle from the bitmap for Icon.FromHandle.
        Me.Icon = Icon.FromHandle(icon1.GetHicon)
        Try
            FORMMDI.GraphList.GraphStateLoadList(-1)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Asks for a name, or takes suggestname when prompt is False, and makes it unique among all
    ''' item and folder names by comparing their ToUpperAFT forms. Returns '' on cancel. A name that
    ''' is blank, or that matches oldname the same way, is returned unchanged.
    ''' </summary>
    Public Function GetGraphName(ByVal oldname As String, ByVal suggestname As String, ByVal Title As String, Optional ByVal prompt As Boolean = True, Optional ByRef MakeMultiScenario As Boolean = False) As String
        Dim found As Boolean
        Dim newname As String
        Dim result As Windows.Forms.DialogResult
        Dim namedlg As New NameForm

        Dim tmpname As String = ""
        Dim validnames As New List(Of String)
        Dim graphadder As String = ""
        ' validnames holds every item name and every folder name (the default folder by its
        ' DisplayName), so items and folders share one name space.
        For Each gs As CGraphSet In CurrentGraphSets
            validnames.Add(ToUpperAFT(gs.Name))
        Next
        For Each ggroup As String In CurrentGraphGroups.Keys
            If ggroup = "" Then
                validnames.Add(ToUpperAFT(CurrentGraphGroups(ggroup).DisplayName))
            Else
                validnames.Add(ToUpperAFT(ggroup))
            End If

        Next

        If prompt = True Then
            With namedlg
                .Text = Title
                .LBL_Header.Text = Title & " Name:"
                .TXT_Name.Text = suggestname
                ' The multi-scenario checkbox shows only for the 'New Folder' title with the
                ' feature enabled.
                If EnableMisaVoFeatures AndAlso Title = "New Folder" Then
                    .chkOption.Visible = True
                    .chkOption.Text = "Make Multi-Scenario Graph Folder"
                End If

                result = .ShowDialog()
                ' MakeMultiScenario is written before the result is checked, so it is set even on
                ' cancel; only ByRef callers see it.
                MakeMultiScenario = .chkOption.Checked
                If result <> Windows.Forms.DialogResult.OK Then
                    .Dispose()
                    Return ""
                End If

                newname = Trim(.TXT_Name.Text)
                .Close()
                .Dispose()
            End With
        Else
            newname = suggestname
        End If

        ' The double negation reduces to: blank, or equal to oldname after ToUpperAFT and Trim.
        ' Such names are returned as typed, so keeping the current name in a rename never adds a
        ' number.
        If (newname.Trim = "") Or (Not ToUpperAFT(newname).Trim = ToUpperAFT(oldname).Trim) = False Then Return newname

        Dim i As Integer
        Dim tname As String

        i = 0
        ' Numbering loop: line breaks become spaces, then ' (1)', ' (2)' and so on are appended
        ' until no existing name matches. Example: for 'Flow' with items 'Flow' and 'Flow (1)'
        ' already listed, it tries 'Flow', then 'Flow (1)', and returns 'Flow (2)'.
        While found = False
            tname = ""
            newname = newname.Replace(vbCrLf, " ")
            tname = newname
            tname = tname & graphadder

            found = True

            If validnames.Contains(ToUpperAFT(tname)) Then
                found = False
                i += 1
                graphadder = " (" & i.ToString & ")"
            End If
        End While

        Return tname

    End Function

    ''' <summary>
    ''' Loads the selected graph item. An item of a multi-scenario folder is drawn directly into the
    ''' current graph form from its scenario series. Any other item is copied into the graph data
    ''' form and then either drawn (AutoRun) or only loaded for editing.
    ''' </summary>
    Public Sub LoadGraphData(ByVal AutoRun As Boolean, ByVal NewTab As Boolean)
        'NewTab true to add new graph to new tab
        ' With no graph item chosen in the list there is no set to load: Select Graph Data (AutoRun
        ' False) shows the parameters of the graph shown.
        If lst_Current.SelectedNode Is Nothing OrElse lst_Current.SelectedNode.Level <> 1 Then
            If Not AutoRun Then ShowGraphParameters()
            Exit Sub
        End If
        ' AddNewGraph is passed the item's set; the loading below then works on the current graph
        ' form.
        If NewTab Then
            Dim tmp As DevExpress.XtraBars.Docking2010.Views.BaseDocument

            tmp = FormGraphTabber.AddNewGraph(Nothing, CType(lst_Current.SelectedNode.Tag, CGraphSet), True)
        End If
        Dim tmpNode As TreeNode

        tmpNode = lst_Current.SelectedNode
        'check if the node is part of a multi-scenario plot.   All in the folder need to be selected.

        If CType(tmpNode.Parent.Tag, CGraphGroup).MultiScenario Then
            ' GList holds the selected set only; its series are added to the chart after it is
            ' cleared.
            Dim gset As CGraphSet = CType(lst_Current.SelectedNode.Tag, CGraphSet)
            Dim tnode As TreeNode = tmpNode.Parent
            Dim GList As New List(Of CGraphSet)
            GList.Add(gset)

            FORMGraph.ErrorMessages.Clear()
            Windows.Forms.Application.DoEvents()
            FORMGraph.clear(False)
            Try
                For Each gset1 As CGraphSet In GList
                    For Each s As DevExpress.XtraCharts.Series In gset1.ScenarioData.GetAllSeries(True, False)
                        FORMGraph.GRA_Data.Series.Add(s)

                        ' A series whose Tag mentions 'Efficiency' is plotted on a secondary Y
                        ' axis made by GraphAxisY2AddSwift.
                        If s.Tag.ToString.Contains("Efficiency") Then CType(FORMGraph.GRA_Data.Series(FORMGraph.GRA_Data.Series.Count - 1).View, DevExpress.XtraCharts.SwiftPlotSeriesView).AxisY = FORMGraph.GraphAxisY2AddSwift()

                    Next

                Next

                'set tagarray
                ReDim NumSetTitles(FORMGraph.GRA_Data.Series.Count + 1)
                ' NumSetTitles is 1-based: with 3 series it is sized 0 to 4, and entries 1 to 3
                ' take the series tags in order.
                For i As Integer = 1 To FORMGraph.GRA_Data.Series.Count
                    NumSetTitles(i) = CStr(FORMGraph.GRA_Data.Series(i - 1).Tag)
                Next

                ' Axis titles are blanked, then the X and Y titles are rebuilt from the set's flow
                ' and pressure types with the units in brackets.
                FORMGraph.GraphAxisX.Title.Text = ""
                FORMGraph.GraphAxisY.Title.Text = ""
                FORMGraph.GraphAxisY2.Title.Text = ""

                FORMGraph.GraphHeader.Text = "Pump vs. System - Multi-Scenario"


                'Set title
                FORMGraph.GraphAxisX.Title.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(gset.FlowType, 0), "", "", "", "") & " (" & gset.XUnits & ")"
                FORMGraph.GraphAxisY.Title.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PressureParameterText(gset.PressureType, 2, 0, False), "", "", "", "") & " (" & gset.YUnits & ")"

                FORMGraph.GraphExists = True

                ' The folder's format is in place while ShowData runs; the item's own format is
                ' set and applied afterwards.
                FORMGraph.GraphGraphset.Format.SetProperties(CType(tnode.Tag, CGraphGroup).Format.GetProperties)

                FORMGraph.ShowData()

                FORMGraph.GraphGraphset.Format.SetProperties(gset.Format.GetProperties)
                gset.Format.ApplyProperties(FORMGraph, True)
                FORMGraph.AddPFARecords()
            Catch

            Finally

            End Try

            ' Errors in the multi-scenario drawing are ignored, and the normal load below is
            ' skipped either way.
            Exit Sub

        End If

        ' The data form gets a new CGraphSet built from the list item.
        FORMGraphData.DataGraphSet = New CGraphSet(CType(tmpNode.Tag, CGraphSet))

        FORMGraphData.AutoRun = AutoRun

        ' With AutoRun False the item's parameters are loaded into the graph parameters panel and
        ' shown there, for the user to change and apply; nothing is drawn.
        If AutoRun Then
            FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
            FORMGraphData.ShowGraph(tmpNode.Text)


            FORMGraphFormatting.reInit()
        Else
            FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
            ShowGraphParameters()
        End If

    End Sub

    ''' <summary>The graph parameters panel of the side panel's graph control, brought forward.</summary>
    Private Sub ShowGraphParameters()
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
        FORMMDIControls.MdiControlsGraph1.ShowFormatting(False)
    End Sub

    ''' <summary>
    ''' Toggles the data panel under the chart. The toolbar button's checked and pressed states, the
    ''' panel, its splitter and its list all follow the new state, and the point data is refreshed.
    ''' </summary>
    Friend Sub menuShowHideData()
        FORMGraph.tb_gr_ShowData.Checked = Not FORMGraph.tb_gr_ShowData.Checked
        FORMGraph.tb_gr_ShowData.Pressed = FORMGraph.tb_gr_ShowData.Checked

        FORMGraph.panelData.Visible = FORMGraph.tb_gr_ShowData.Checked
        FORMGraph.Splitter2.Visible = FORMGraph.tb_gr_ShowData.Checked
        FORMGraph.lstData.Visible = FORMGraph.tb_gr_ShowData.Checked

        FORMGraph.ShowDataPointData(True)
        FORMGraph.Splitter2.BringToFront()
        FORMGraph.Splitter2.BackColor = SystemColors.Control

    End Sub


    ''' <summary>
    ''' The list is usable only when there are results; this is checked again each time it is shown
    ''' or hidden.
    ''' </summary>
    Private Sub GraphListUC_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Me.VisibleChanged
        If OutputData.IsThereOutput Then
            Me.Enabled = True
        Else
            Me.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Focuses the list and handles clicks on nodes. A click on the node that is already selected
    ''' raises no AfterSelect, so the handler is called directly to refresh the menus and bring the
    ''' tab forward. A right click on another node selects it, which raises AfterSelect itself.
    ''' </summary>
    Private Sub lst_Current_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lst_Current.MouseDown
        Me.Focus()

        If e.Button = MouseButtons.Right Then
            ' PointToScreen(PointToClient(p)) on the same control returns p, so the hit test uses
            ' e.Location, which is already in the tree's coordinates.
            If lst_Current.SelectedNode Is lst_Current.GetNodeAt(Me.PointToScreen(Me.PointToClient(e.Location))) Then
                lst_Current_selectednodeChanged(Nothing, Nothing)
            Else
                lst_Current.SelectedNode = lst_Current.GetNodeAt(Me.PointToScreen(Me.PointToClient(e.Location)))
            End If

            If lst_Current.SelectedNode Is Nothing Then Exit Sub
            SetCMList()
            ' The context menu is shown only over a node, after the menus were refreshed for it.
            ShowCMList(e.Location)
        Else
            If lst_Current.SelectedNode Is lst_Current.GetNodeAt(Me.PointToScreen(Me.PointToClient(e.Location))) Then
                lst_Current_selectednodeChanged(Nothing, Nothing)
            End If
        End If

    End Sub

    Private Sub lst_Current_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles lst_Current.BeforeCollapse

    End Sub

    Private Sub lst_Current_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles lst_Current.BeforeExpand
    End Sub

    ''' <summary>
    ''' Only graph items (level 1) can be dragged; folders are reordered through the move commands.
    ''' </summary>
    Private Sub lst_current_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lst_Current.ItemDrag

        ' Set the drag node and initiate the DragDrop 
        If TypeOf (e.Item) Is System.Windows.Forms.TreeNode Then
            If CType(e.Item, TreeNode).Level = 1 Then
                DoDragDrop(e.Item, System.Windows.Forms.DragDropEffects.Move)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drops the dragged item relative to the node that DragOver last selected. Onto a folder it
    ''' becomes that folder's first item; onto an item it lands just after it. With the
    ''' multi-scenario feature on, an item from an ordinary folder dropped into a multi-scenario
    ''' folder is duplicated there through menuDupe instead of moved.
    ''' </summary>
    Private Sub lst_current_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lst_Current.DragDrop
        ' Check for the custom TreeNode 
        ' format in the Data of the 
        ' DragEventArgs. This must be 
        ' set in the drop source or else 
        ' the format will not be found. 


        If e.Data.GetDataPresent( _
                "System.Windows.Forms.TreeNode", True) = False Then
            Return
        End If

        Dim NewNode, DestinationNode As TreeNode
        NewNode = e.Data.GetData("System.Windows.Forms.TreeNode")

        ' The target is the selected node, because DragOver selects whatever node is under the
        ' pointer.
        DestinationNode = lst_Current.SelectedNode

        If DestinationNode Is Nothing Then
        ElseIf DestinationNode.Text = NewNode.Text Then
            ' A drop onto a node with the same text does nothing.
            Exit Sub
        Else
            'If multiscenario, the only menu option is editing the graph
            'to allow from multi-scenario folder to multi-scenario folder
            ' to allow a graphset to be dragged from a multiscenario folder,
            ' you must create a copy of the graphset in the new folder.
            'Can only drag and drop graphsets into multiscenario folder if they are graphprofile or pump/systemcurvegraphsets

            If EnableMisaVoFeatures Then
                If DestinationNode.Level = 0 Then
                    If CType(DestinationNode.Tag, CGraphGroup).MultiScenario Then
                        If CType(NewNode.Parent.Tag, CGraphGroup).MultiScenario Then
                            'do nothing
                        Else
                            'Handle dragging outside of muliscenario folder
                            lst_Current.SelectedNode = NewNode
                            menuDupe(DestinationNode)
                            Exit Sub
                        End If
                    End If
                Else
                    If CType(DestinationNode.Parent.Tag, CGraphGroup).MultiScenario Then
                        'Dragged or dropped onto another therefore do nothing
                        If CType(NewNode.Parent.Tag, CGraphGroup).MultiScenario Then
                        Else
                            'Handle dragging outside of muliscenario folder
                            lst_Current.SelectedNode = NewNode
                            menuDupe(DestinationNode)
                            Exit Sub
                        End If
                    End If
                End If
            End If

            'Move graph item node to target graph item's group and in the position 
            'directly under the target graph item
            NewNode.Remove()
            If DestinationNode Is Nothing Then
                lst_Current.Nodes.Add(NewNode)
            Else
                ' Example: dropping on the item at index 2 inserts at 3, right below it; dropping
                ' on a folder inserts at 0.
                If DestinationNode.Level = 0 Then
                    DestinationNode.Nodes.Insert(0, NewNode)
                Else
                    DestinationNode.Parent.Nodes.Insert(DestinationNode.Index + 1, NewNode)
                End If

            End If

            NewNode.EnsureVisible()
            ' The tree is written back into Group and Index before the reload, which would
            ' otherwise rebuild it from the old values.
            SetGroupsAndIndexes()
            GraphStateLoadList(NewNode.Text)

            'Update the graphsets index values according to the tree
            'Update the graphsets Group information
        End If


    End Sub

    ''' <summary>
    ''' Decides on each pointer move whether a drop is allowed, and selects the node under the
    ''' pointer, which DragDrop uses as its target.
    ''' </summary>
    Private Sub lst_current_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lst_Current.DragOver
        ' Check for the custom TreeNode 
        ' format in the Data of the 
        ' DragEventArgs. This must be 
        ' set in the drop source or else 
        ' the format will not be found. 

        If e.Data.GetDataPresent( _
            "System.Windows.Forms.TreeNode", True) = False Then
            Return
        End If

        ' Obtain the TreeView calling this event 
        ' and the screen coordinates and node from 
        ' the pointer from which the DragEventArgs are derived. 
        Dim tree As TreeView = CType(sender, TreeView)
        Dim pt As Point = New Point(e.X, e.Y)
        Dim clientPt As Point = tree.PointToClient(pt)
        ' e.X and e.Y are screen coordinates, so they are converted to the tree's client
        ' coordinates before the hit test.
        Dim DestinationNode As TreeNode = lst_Current.GetNodeAt(clientPt)
        Dim NewNode As TreeNode = e.Data.GetData("System.Windows.Forms.TreeNode")

        If EnableMisaVoFeatures Then
            'If traveling out of or into a multi-scenario folder, do not allow drag
            If Me.MultiScenarioAllowDrop(NewNode, DestinationNode) = False Then
                e.Effect = DragDropEffects.None
                Exit Sub
            End If
        End If
        'A node is being dragged from the same TreeView since sender is TreeView 
        'You can set the node the pointer is on as the selected
        '   node easily in the same treeview since the Drop effect ovr jumps to that node
        If Me.lst_Current IsNot DestinationNode Then
            lst_Current.SelectedNode = DestinationNode
            ' Walks up from the target; if the dragged node is the target or one of its ancestors
            ' the drop is refused, so a node cannot be dropped on itself or below itself.
            Do Until DestinationNode Is Nothing
                If DestinationNode Is NewNode Then
                    e.Effect = DragDropEffects.None
                    Exit Sub
                End If
                DestinationNode = DestinationNode.Parent
            Loop
        End If
        e.Effect = DragDropEffects.Move

    End Sub

    ''' <summary>
    ''' Decides whether a drag may cross the multi-scenario boundary. A dragged folder gives True.
    ''' An item from a multi-scenario folder gives True only into a multi-scenario folder. An item
    ''' from an ordinary folder may enter a multi-scenario folder only when its GraphType is
    ''' formusagePumpSystemCurve and it is open in a tab. Ordinary into ordinary gives True. Either
    ''' node Nothing gives False.
    ''' </summary>
    Public Function MultiScenarioAllowDrop(ByVal dragnode As System.Windows.Forms.TreeNode, ByVal targetNode As System.Windows.Forms.TreeNode) As Boolean
        If dragnode Is Nothing Or targetNode Is Nothing Then Return False
        Dim targetisMultiscenario As Boolean
        Dim nodeisMultiScenario As Boolean
        Dim permit As Boolean

        'Check if targetnode group is multiscenario
        If targetNode.Level = 0 Then
            ' The target's folder is the node itself at level 0, otherwise its parent.
            targetisMultiscenario = CType(targetNode.Tag, CGraphGroup).MultiScenario
        Else
            targetisMultiscenario = CType(targetNode.Parent.Tag, CGraphGroup).MultiScenario
        End If

        'Check if the dragnode is multiscenario
        If dragnode.Level = 0 Then
            Return True
        Else
            nodeisMultiScenario = CType(dragnode.Parent.Tag, CGraphGroup).MultiScenario

            If nodeisMultiScenario = True Then
                permit = True
            Else

                If targetisMultiscenario Then
                    Dim tmp As GraphDataForm.formusageEnum = CType(dragnode.Tag, CGraphSet).GraphType
                    If tmp = GraphDataForm.formusageEnum.formusagePumpSystemCurve Then
                        Dim tmpNewGraph As Boolean = FormGraphTabber.GraphTabInfos.Contains(dragnode.Text.Trim)
                        permit = tmpNewGraph
                    Else
                        permit = False
                    End If
                Else
                    permit = False
                End If
            End If

            If permit Then
                If targetisMultiscenario Then
                    Return True
                Else
                    Return False
                End If
            ElseIf targetisMultiscenario Then

                Return False
            Else
                'Both nodes are outside of multi-scenario folder
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' On entering the tree, Move is offered only when the pointer is over a graph item; DragOver
    ''' then reassesses every pointer move.
    ''' </summary>
    Private Sub lst_current_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lst_Current.DragEnter
        ' See if the data has a TreeNode format 
        ' and if the drag destination is in the TreeView. 
        ' If not, the treenode may be being dragged from 
        ' another control, to prevent that set Effect to None,
        ' And only receives that in folders
        If e.Data.GetDataPresent( _
                "System.Windows.Forms.TreeNode", True) Then
            ' Obtain the TreeView calling this event 
            ' and the screen coordinates and node from 
            ' the pointer from which the DragEventArgs are derived. 
            Dim tree As TreeView = CType(sender, TreeView)
            Dim pt As Point = New Point(e.X, e.Y)
            Dim clientPt As Point = tree.PointToClient(pt)
            Dim DestinationNode As TreeNode = lst_Current.GetNodeAt(clientPt)
            If DestinationNode Is Nothing Then
                e.Effect = DragDropEffects.None
            ElseIf DestinationNode.Level = 1 Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If


        Else
            e.Effect = DragDropEffects.None
        End If


    End Sub

    ''' <summary>
    ''' Paints each node. It picks the icon from the loaded, changed or unloaded state of the node's
    ''' tab and chooses colours from the tab state and the selection. It then draws the text,
    ''' followed by the scenario name in brackets for items of multi-scenario folders.
    ''' </summary>
    Private Sub lst_Current_DrawNode(sender As System.Object, e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles lst_Current.DrawNode
        Dim backcolor As System.Drawing.Color
        Dim forecolor As System.Drawing.Color
        Dim tooltipcolor As System.Drawing.Color

        Dim tnode As TreeNode = e.Node
        backcolor = Color.White
        forecolor = Color.Black
        tooltipcolor = Color.White
        Dim selected As Boolean
        Dim scenarioname As String = ""
        If tnode Is lst_Current.SelectedNode Then selected = True

        If tnode.Level = 1 Then


            ' The tooltip always shows the scenario's full path; the short scenario name is kept
            ' only in multi-scenario folders.
            scenarioname = CType(tnode.Tag, CGraphSet).ScenarioData.ScenarioName
            tnode.ToolTipText = CType(tnode.Tag, CGraphSet).ScenarioData.ScenarioFullPath
            If CType(tnode.Parent.Tag, CGraphGroup).MultiScenario Then
                'do nothing
            Else
                scenarioname = ""
            End If

            ' The icon is GraphType plus an offset: GraphIconsChanged for an open tab with
            ' changes, GraphIconsloaded for an open tab, GraphIconsUnloaded for no tab. Each index
            ' is assigned only when it differs from the current one.
            If FormGraphTabber.GraphTabInfos.Contains(tnode.Text.Trim) Then
                If CBool(FormGraphTabber.GraphTabInfos(tnode.Text.Trim).Changed) Then
                    'need to set the icon for the changed icon
                    If tnode.ImageIndex = CType(tnode.Tag, CGraphSet).GraphType + GraphIconsChanged Then
                    Else
                        tnode.ImageIndex = CType(tnode.Tag, CGraphSet).GraphType + GraphIconsChanged
                    End If

                    If tnode.SelectedImageIndex = CType(tnode.Tag, CGraphSet).GraphType + GraphIconsChanged Then
                    Else
                        tnode.SelectedImageIndex = CType(tnode.Tag, CGraphSet).GraphType + GraphIconsChanged
                    End If
                Else
                    'need to set the icon for the loaded icon
                    If tnode.ImageIndex = CType(tnode.Tag, CGraphSet).GraphType + GraphIconsloaded Then
                    Else
                        tnode.ImageIndex = CType(tnode.Tag, CGraphSet).GraphType + GraphIconsloaded
                    End If

                    If tnode.SelectedImageIndex = CType(tnode.Tag, CGraphSet).GraphType + GraphIconsloaded Then
                    Else
                        tnode.SelectedImageIndex = CType(tnode.Tag, CGraphSet).GraphType + GraphIconsloaded
                    End If
                End If

                ' The active tab's item gets the highlight colour, or the edit variant when
                ' changed; another open item is highlighted only when selected while the list has
                ' focus.
                If CBool(FormGraphTabber.GraphTabInfos(tnode.Text.Trim).Active) Then
                    If CBool(FormGraphTabber.GraphTabInfos(tnode.Text.Trim).Changed) Then
                        backcolor = GraphHighlightcolorEdit
                        forecolor = Color.White
                    Else
                        backcolor = GraphHighlightcolor
                        forecolor = Color.White
                    End If
                Else
                    If selected And lst_Current.Focused Then
                        backcolor = GraphHighlightcolor
                        forecolor = Color.White
                    Else
                        backcolor = Color.White
                        forecolor = Color.Black
                    End If
                End If
            Else
                'need to set the icon for the unloaded icon
                If tnode.ImageIndex = CType(tnode.Tag, CGraphSet).GraphType + GraphIconsUnloaded Then
                Else
                    tnode.ImageIndex = CType(tnode.Tag, CGraphSet).GraphType + GraphIconsUnloaded
                End If

                If tnode.SelectedImageIndex = CType(tnode.Tag, CGraphSet).GraphType + GraphIconsUnloaded Then
                Else
                    tnode.SelectedImageIndex = CType(tnode.Tag, CGraphSet).GraphType + GraphIconsUnloaded
                End If

                If selected Then
                    ' A selected, unopened item is light grey when no named graph is shown and the
                    ' list lacks focus, and dark grey otherwise.
                    If FORMGraph.GraphGraphset.Name = "" And lst_Current.Focused = False Then
                        backcolor = System.Drawing.Color.Gainsboro
                        forecolor = System.Drawing.Color.Black
                    Else
                        backcolor = System.Drawing.Color.DarkGray
                        forecolor = System.Drawing.Color.White
                    End If
                Else
                    backcolor = Color.White
                    forecolor = Color.Black
                End If


            End If

        Else
            'Tnode is a group and not a graphset
            If CType(tnode.Tag, CGraphGroup).MultiScenario Then
                ' Folders use icon 11 plus the changed offset when multi-scenario, and plus the
                ' loaded offset otherwise.
                If tnode.ImageIndex = 11 + GraphIconsChanged Then
                Else
                    tnode.ImageIndex = 11 + GraphIconsChanged
                End If
                If tnode.SelectedImageIndex = 11 + GraphIconsChanged Then
                Else
                    tnode.SelectedImageIndex = 11 + GraphIconsChanged
                End If
            Else
                If tnode.ImageIndex = 11 + GraphIconsloaded Then
                Else
                    tnode.ImageIndex = 11 + GraphIconsloaded
                End If

                If tnode.SelectedImageIndex = 11 + GraphIconsloaded Then
                Else
                    tnode.SelectedImageIndex = 11 + GraphIconsloaded
                End If
            End If

            If selected Then
                backcolor = Color.DarkGray
                forecolor = Color.White
            Else
                backcolor = Color.White
                forecolor = Color.Black
            End If

        End If

        'toolTip Color
        If forecolor.Equals(Color.Black) Then
            ' Scenario text is firebrick next to black text and misty rose next to white text.
            tooltipcolor = Color.Firebrick
        Else
            tooltipcolor = Color.MistyRose
        End If


        'Draw background
        Dim r As System.Drawing.SizeF
        If scenarioname <> "" Then
            scenarioname = " (" & scenarioname & ")"
        End If

        ' r measures the text plus the scenario suffix for the background width, and r1 the text
        ' alone so the suffix starts right after it. Example: 'Flow A' with scenario 'Base' draws
        ' 'Flow A', then ' (Base)' at the width of 'Flow A'.
        r = e.Graphics.MeasureString(e.Node.Text & scenarioname, lst_Current.Font)

        Dim r1 As System.Drawing.SizeF = e.Graphics.MeasureString(e.Node.Text, lst_Current.Font)


        ' Highlighted items get a white fill, a 2-pixel outline in the highlight colour starting
        ' 19 pixels left of the text, and black text.
        If backcolor.Equals(GraphHighlightcolor) Or backcolor.Equals(GraphHighlightcolorEdit) Or backcolor.Equals(Color.Green) Then
            e.Graphics.FillRectangle(Brushes.White, e.Node.Bounds.Left, e.Node.Bounds.Top, r.Width, e.Bounds.Height)

            Dim p As Pen = New Pen(backcolor, 2)


            e.Graphics.DrawRectangle(p, e.Node.Bounds.Left - 19, e.Node.Bounds.Top + 1, r.Width + 19, e.Bounds.Height - 2)
            p.Dispose()
            'Draw text
            e.Graphics.DrawString(e.Node.Text, lst_Current.Font, Brushes.Black, e.Node.Bounds.Left, e.Node.Bounds.Top + 2)
            'Draw Scenario Name
            If scenarioname <> "" Then e.Graphics.DrawString(scenarioname, lst_Current.Font, Brushes.Firebrick, e.Node.Bounds.Left + r1.Width, e.Node.Bounds.Top + 2)

        Else
            ' All other nodes get a solid fill in their back colour; Using disposes the three
            ' brushes.
            Using backBrush As New SolidBrush(backcolor), foreBrush As New SolidBrush(forecolor), tipBrush As New SolidBrush(tooltipcolor)
                e.Graphics.FillRectangle(backBrush, e.Node.Bounds.Left, e.Node.Bounds.Top, r.Width, e.Bounds.Height)
                'Draw text
                e.Graphics.DrawString(e.Node.Text, lst_Current.Font, foreBrush, e.Node.Bounds.Left, e.Node.Bounds.Top + 2)
                'Draw Scenario Name
                If scenarioname <> "" Then e.Graphics.DrawString(scenarioname, lst_Current.Font, tipBrush, e.Node.Bounds.Left + r1.Width, e.Node.Bounds.Top + 2)
            End Using

        End If

    End Sub

    ''' <summary>
    ''' Click handler that builds an unsaved graph from the workspace selection. The command's
    ''' UserData picks the kind: 4 is a pipe profile, 2 transient pipe data, 3 transient junction
    ''' data. Its ImageIndex is the output parameter, and the selected pipe or junction tags fill
    ''' List1. The graph is then drawn in a new tab.
    ''' </summary>
    Friend Sub CreateGraphFromWorkspace(ByVal o As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)

        ' Saved in a local rather than prevAutoShowGuide, because GraphProcessStart and
        ' GraphProcessEnd below save and restore that field themselves; the Finally at the end
        ' restores this value.
        Dim tmpstate As Boolean = COMPDATA.GuideSettings.AutoShowGraphGuide
        COMPDATA.GuideSettings.AutoShowGraphGuide = False
        Dim gs As New CGraphSet
        Dim newname As String = ""

        Dim tmpCancelForm As New CancelForm
        tmpCancelForm.TopMost = True
        tmpCancelForm.Show()
        tmpCancelForm.ShowGenericMessage(AFTAppName, "Generating Graph from Workspace...", False)
        tmpCancelForm.Refresh()

        Try

            'Select the selection node for the 1st graph set
            Dim tempgmp As GraphMultiParms
            Dim selectedPipeInletParameter As Integer

            Select Case CType(e.CallerLink.Command.UserData, Integer)
                Case 4
                    'Profile Instant/Max/Min
                    gs.GraphType = GraphDataForm.formusageEnum.formusageGraphProfile

                    gs.Parameters.Add(e.CallerLink.Command.ImageIndex)


                    tempgmp = New GraphMultiParms
                    ' Under transient analysis the profile shows maximum and minimum with no
                    ' steady state, and a parameter whose name in upper case contains 'VAPOR'
                    ' keeps only the maximum; otherwise only steady state is shown.
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                        newname = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_TRANS_INFO, COMPDATA.PipeTransOutputParams(e.CallerLink.Command.ImageIndex).OutputCtrlName, "", "", "", "")

                        tempgmp.Y1 = e.CallerLink.Command.ImageIndex
                        tempgmp.Y1DesignAlerts = False

                        tempgmp.Y1Maximum = True
                        tempgmp.Y1Minimum = True
                        If newname.ToUpper.Contains("VAPOR") Then tempgmp.Y1Minimum = False
                        tempgmp.Y1Show = True
                        tempgmp.Y1SteadyState = False
                        tempgmp.Y1Units = COMPDATA.ParameterData.PreferredUnits(COMPDATA.PipeTransOutputParams(e.CallerLink.Command.ImageIndex).UnitType)

                        gs.Multiparams.Add(tempgmp)
                        gs.XUnits = COMPDATA.ParameterData.PreferredUnits(0)
                    Else
                        newname = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, GRAPHICS.PipeProfileParameters(e.CallerLink.Command.ImageIndex).Description, "", "", "", "")

                        tempgmp.Y1 = e.CallerLink.Command.ImageIndex
                        tempgmp.Y1DesignAlerts = False

                        tempgmp.Y1Maximum = False
                        tempgmp.Y1Minimum = False
                        tempgmp.Y1Show = True
                        tempgmp.Y1SteadyState = True
                        selectedPipeInletParameter = COMPDATA.PipeOutputParams(GRAPHICS.PipeProfileParameters(e.CallerLink.Command.ImageIndex).InletPipeOutputType).UnitType

                        ' Units are set only for a non-negative unit type; otherwise Y1Units is
                        ' not assigned here.
                        If selectedPipeInletParameter >= 0 Then
                            tempgmp.Y1Units = COMPDATA.ParameterData.PreferredUnits(selectedPipeInletParameter)
                        End If

                        gs.Multiparams.Add(tempgmp)
                        gs.XUnits = COMPDATA.ParameterData.PreferredUnits(0)
                    End If

                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                        newname = "Profile - Max/Min - " & newname
                    Else
                        newname = "Profile - " & newname
                    End If

                    For Each pi As Integer In Graph.SelectedWSPipeInletTags
                        ' Tag 0 is skipped in every tag list.
                        If pi = 0 Then Continue For
                        gs.List1.Add(CStr(pi))
                    Next

                    gs.ShowMaxMin = 1
                    gs.ShowAnimationUsing = 0

                Case 2

                    'Transientpipe
                    gs.GraphType = GraphDataForm.formusageEnum.formusageTransientWHPipeData

                    gs.Parameters.Add(e.CallerLink.Command.ImageIndex)

                    tempgmp = New GraphMultiParms
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                        newname = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_TRANS_INFO, COMPDATA.PipeTransOutputParams(e.CallerLink.Command.ImageIndex).OutputCtrlName, "", "", "", "")

                        tempgmp.Y1 = e.CallerLink.Command.ImageIndex
                        tempgmp.Y1DesignAlerts = False

                        tempgmp.Y1Maximum = True
                        tempgmp.Y1Minimum = True
                        tempgmp.Y1Show = True
                        tempgmp.Y1SteadyState = False
                        tempgmp.Y1Units = UnitFamily(COMPDATA.PipeTransOutputParams(e.CallerLink.Command.ImageIndex).UnitType)(COMPDATA.ParameterData.UnitSystem)

                        gs.Multiparams.Add(tempgmp)
                        gs.XUnits = COMPDATA.ParameterData.PreferredUnits(24)
                    Else
                        newname = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, GRAPHICS.PipeProfileParameters(e.CallerLink.Command.ImageIndex).Description, "", "", "", "")
                    End If

                    newname = "Transient Pipe - " & newname

                    'Add all of the Data Items

                    Dim alphalist As New SortedDictionary(Of String, String)

                    ' The command text picks the pipe ends: 'AND' or 'INLET' adds inlets, 'AND' or
                    ' 'OUTLET' adds outlets, and text with neither word adds both.
                    If e.CallerLink.Command.Text.ToUpper.Contains("AND") Or e.CallerLink.Command.Text.ToUpper.Contains("INLET") Then
                        For Each pi As Integer In Graph.SelectedWSPipeInletTags
                            If pi = 0 Then Continue For
                            ' Keys are the zero-padded tag plus A for an inlet or B for an outlet,
                            ' so the sorted dictionary orders by pipe number with the inlet first.
                            ' Example: pipe 12 gives key '000012A' with value 'pi000012' and key
                            ' '000012B' with value 'pe000012'.
                            alphalist.Add(Format(pi, "000000") & "A", "pi" & Format(pi, "000000"))
                        Next
                    End If

                    If e.CallerLink.Command.Text.ToUpper.Contains("AND") Or e.CallerLink.Command.Text.ToUpper.Contains("OUTLET") Then
                        For Each pe As Integer In Graph.SelectedWSPipeOutletTags
                            If pe = 0 Then Continue For
                            alphalist.Add(Format(pe, "000000") & "B", "pe" & Format(pe, "000000"))
                        Next
                    End If

                    If e.CallerLink.Command.Text.ToUpper.Contains("INLET") = False And e.CallerLink.Command.Text.ToUpper.Contains("OUTLET") = False Then
                        For Each pi As Integer In Graph.SelectedWSPipeInletTags
                            If pi = 0 Then Continue For
                            alphalist.Add(Format(pi, "000000") & "A", "pi" & Format(pi, "000000"))
                        Next

                        For Each pe As Integer In Graph.SelectedWSPipeOutletTags
                            If pe = 0 Then Continue For
                            alphalist.Add(Format(pe, "000000") & "B", "pe" & Format(pe, "000000"))
                        Next
                    End If

                    For Each strval As String In alphalist.Values
                        gs.List1.Add(strval)
                    Next

                Case 3
                    'Transient Junction
                    gs.GraphType = GraphDataForm.formusageEnum.formusageTransientWHJctData

                    gs.Parameters.Add(e.CallerLink.Command.ImageIndex)
                    newname = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TRANS_INFO, COMPDATA.JctTransGraphOutputParams(e.CallerLink.Command.ImageIndex).OutputCtrlName, "", "", "", "")
                    newname = "Transient Junction - " & newname

                    Dim tmpgparm As New GraphMultiParms
                    tmpgparm.Y1 = e.CallerLink.Command.ImageIndex
                    tmpgparm.Y1DesignAlerts = False
                    tmpgparm.Y1Maximum = True
                    tmpgparm.Y1Minimum = True
                    tmpgparm.Y1Show = True
                    tmpgparm.Y1SteadyState = False
                    Try
                        ' A failed unit lookup leaves the junction parameter with empty units
                        ' instead of stopping the graph.
                        tmpgparm.Y1Units = UnitFamily(COMPDATA.JctTransGraphOutputParams(e.CallerLink.Command.ImageIndex).UnitType)(COMPDATA.ParameterData.UnitSystem)
                    Catch ex As Exception
                        tmpgparm.Y1Units = ""
                    End Try

                    gs.Multiparams.Add(tmpgparm)
                    gs.XUnits = COMPDATA.ParameterData.PreferredUnits(24)
                    For Each junctiontag As Integer In Graph.SelectedWSJunctionTags
                        If junctiontag = 0 Then Continue For
                        gs.List1.Add(CStr(junctiontag))
                    Next
            End Select


            ' More than 20 transient pipe items asks for confirmation. No leaves through Exit Sub,
            ' and the outer Finally still closes the wait form and restores the guide setting.
            If gs.List1.Count > 20 And gs.GraphType = GraphDataForm.formusageEnum.formusageTransientWHPipeData Then
                Select Case MsgBox("You have selected " & gs.List1.Count & " items to graph. Selecting too many items might result in a longer wait time.   Do you want to continue?", MsgBoxStyle.YesNo, AFTAppName)
                    Case MsgBoxResult.No
                        Exit Sub
                    Case Else

                End Select
            End If


            Try
                FORMMDI.SetActiveForm(FormGraphTabber)

                Application.DoEvents()
                GraphProcessStart()

                FormGraphTabber.AddNewGraph(Nothing, Nothing, True)

                Application.DoEvents()

                ' The new set goes to the data form as it is and is drawn with an empty name, so
                ' the graph is not tied to any list item.
                FORMGraphData.DataGraphSet = gs
                FORMGraphData.AutoRun = True
                FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                FORMGraphData.ShowGraph("")

                FORMGraphFormatting.reInit()
            Catch ex As Exception
            Finally
                ' This inner Finally pairs GraphProcessEnd with the Start above on every path.
                GraphProcessEnd()
            End Try
        Catch ex As Exception

        Finally
            tmpCancelForm.Close()

            COMPDATA.GuideSettings.AutoShowGraphGuide = tmpstate
        End Try
    End Sub

End Class
