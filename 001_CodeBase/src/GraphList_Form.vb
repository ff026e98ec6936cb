' Manages the graph list pane, a two-level tree whose roots are graph folders (CGraphGroup objects
' from Graph.CurrentGraphGroups) and whose children are saved graph items (Graph_Cls objects from
' CurrentGraphSets). GraphStateLoadList rebuilds the tree from those collections, and
' SetGroupsAndIndexes writes each node's position and parent folder back into the objects. Rename,
' move, drag-drop, duplicate and delete therefore change the objects or the tree and then renumber
' or rebuild. SetCMList enables and relabels the shared FORMMenus items to fit the current
' selection. The load, print and export routes copy a list item into FORMGraphData.DataGraphSet
' and call BuildGraph, which draws into the current FORMGraph; they run between GraphProcessStart
' and GraphProcessEnd, which lock and then restore the main window.
Imports System.Text
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraBars.Docking2010.Base
Imports System.IO
Imports DevExpress.XtraEditors

Friend Class GraphList_Form

    ''' <summary>
    ''' Set by the caller before BatchMultiScenario runs. The first names an existing graph item to
    ''' rebuild; the second names the folder that receives the saved copy, which is created as a
    ''' multi-scenario folder if no folder of that name exists.
    ''' </summary>
    Friend Property BatchMultiScenarioGraphName As String = ""
    Friend Property BatchMultiScenarioGraphFolder As String = ""

    Private Lastindex As Integer
    Private txtDirections As String = ""
    Private DoubleClicked As Boolean
    Private ShowMenu As Boolean

    ''' <summary>
    ''' Rebuilds the whole tree. Roots are created from CurrentGraphGroups and ordered by a sorted
    ''' key; each graph in CurrentGraphSets is then slotted into its folder by Index. The method
    ''' ends by renumbering, so stored Index values always match tree positions once it returns.
    ''' </summary>
    Public Sub GraphStateLoadList()
        Me.lst_Current.Nodes.Clear()
        lst_Current.ImageList = Graph.GraphIcons

        Dim GraphGroupList As New SortedList(Of String, TreeNode)

        For Each GG As CGraphGroup In Graph.CurrentGraphGroups.Values
            Dim NODE1 As TreeNode
            If GG.Name = "" Then
                ' The folder with an empty Name is labelled by its DisplayName, because its Name
                ' is also its key "" in CurrentGraphGroups.
                NODE1 = New TreeNode(GG.DisplayName)
            Else
                NODE1 = New TreeNode(GG.Name)
            End If
            NODE1.ImageIndex = 11
            NODE1.SelectedImageIndex = 11
            NODE1.Tag = GG
            ' The key is the folder's Index text followed by its Name: Index 1 with Name "Pumps"
            ' gives "1Pumps", and Index 0 with an empty Name gives "0". Roots come out in string
            ' order of that key. Two folders producing the same key make SortedList.Add throw.
            GraphGroupList.Add(GG.Index & GG.Name, NODE1)
        Next

        Dim GraphGroupDict As New Hashtable

        For Each NODE1 As TreeNode In GraphGroupList.Values
            Me.lst_Current.Nodes.Add(NODE1)
            ' Lookup table from folder Name to root node, so each graph can find its parent by its
            ' Group value in the loop below.
            GraphGroupDict.Add(CType(NODE1.Tag, CGraphGroup).Name, NODE1)
        Next


        For Each GS As Graph_Cls In Globaldeclarations.CurrentGraphSets
            Dim NODE2 As New TreeNode(GS.Name)
            NODE2.Tag = GS
            NODE2.ImageIndex = GS.GraphType
            NODE2.SelectedImageIndex = GS.GraphType
            AddHandler GS.PropertiesChanged, AddressOf Me.PropsChanged
            Dim TNode As TreeNode
            ' A graph whose Group matches no folder name falls back to the folder with an empty
            ' Name. This path therefore needs such a folder to be present in CurrentGraphGroups.
            If GraphGroupDict.ContainsKey(GS.Group) Then
                TNode = GraphGroupDict(GS.Group)
            Else
                TNode = GraphGroupDict("")
            End If

            If TNode.Nodes.Count = 0 Then
                TNode.Nodes.Add(NODE2)
            Else
                ' Keeps the children ordered by Index: the new node goes before the first sibling
                ' whose Index is equal or greater. With siblings at 0, 2 and 5, a graph with Index
                ' 3 is inserted at position 2, just before 5. A graph with Index 9 finds no such
                ' sibling and is appended.
                Dim Added As Boolean = False
                For NodeIndx As Integer = 0 To TNode.Nodes.Count - 1
                    Dim Gindx As Integer = CType(TNode.Nodes(NodeIndx).Tag, Graph_Cls).Index
                    If Gindx >= GS.Index Then
                        TNode.Nodes.Insert(NodeIndx, NODE2)
                        Added = True
                        Exit For
                    End If
                Next
                If Added = False Then
                    TNode.Nodes.Add(NODE2)
                End If
            End If
        Next

        Me.lst_Current.ExpandAll()

        If Me.lst_Current.Nodes.Count = 0 Then
        Else
            Me.lst_Current.SelectedNode = Me.lst_Current.Nodes(0)
        End If

        ' Renumbering right after the rebuild turns loaded values such as 1000 or 99999, set by
        ' menuMoveGroup and menuNew, into plain 0-based positions.
        SetGroupsAndIndexes()
    End Sub

    ''' <summary>
    ''' Writes the tree back into the model. Each folder's Index becomes its root position, and each
    ''' graph's Index becomes its position inside its folder, both counted from 0. Any code that
    ''' moves nodes must call this, because GraphStateLoadList orders nodes from these values on the
    ''' next rebuild.
    ''' </summary>
    Public Sub SetGroupsAndIndexes()
        Dim g1 As Graph_Cls
        For Each N As TreeNode In Me.lst_Current.Nodes
            CType(N.Tag, CGraphGroup).Index = N.Index
            For Each CN As TreeNode In N.Nodes
                g1 = CType(CN.Tag, Graph_Cls)
                g1.Index = CN.Index
                ' A folder whose Name is blank or only whitespace stores Group as empty. Any other
                ' folder stores the parent node's text, which for a named folder is the Name given
                ' to the node in GraphStateLoadList.
                If CType(CN.Parent.Tag, CGraphGroup).Name.Trim.ToUpper = "" Then
                    g1.Group = ""
                Else
                    g1.Group = CN.Parent.Text
                End If
            Next
        Next
    End Sub

    Public Sub PropsChanged(ByVal GS As Graph_Cls)

    End Sub

    ''' <summary>
    ''' A setindex of -1 clears the selection; form load uses this. Any other value selects the
    ''' first root, which the base overload has already done whenever roots exist.
    ''' </summary>
    Public Sub GraphStateLoadList(ByVal setindex As Integer)
        Me.GraphStateLoadList()
        Try
            If setindex = -1 Then
                Me.lst_Current.SelectedNode = Nothing
            Else
                If Me.lst_Current.Nodes.Count > 0 Then
                    Me.lst_Current.SelectedNode = Me.lst_Current.Nodes(0)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the tree and then reselects a node by its text. This is how rename, move, duplicate
    ''' and add keep the edited node selected. Any exception from the lookup or the selection is
    ''' swallowed, leaving the rebuilt tree as it is.
    ''' </summary>
    Public Sub GraphStateLoadList(ByVal NodeText As String)
        Me.GraphStateLoadList()
        Try
            Me.lst_Current.SelectedNode = FindTreeNodeByText(Me.lst_Current, NodeText)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves the selection one place up. A graph that is first in its folder moves to the end of
    ''' the previous folder, or stays put in the first folder. Any other graph swaps with its
    ''' previous sibling. A folder moves up among the roots unless it is already first.
    ''' </summary>
    Public Sub menumoveGraphUp()
        Dim Noode As TreeNode = Me.lst_Current.SelectedNode
        If Noode Is Nothing Then Exit Sub
        Dim INDX As Integer
        If Noode.Level = 1 Then
            Dim PNode As TreeNode = Noode.Parent
            If Noode.Index = 0 Then
                If PNode.PrevNode IsNot Nothing Then
                    PNode.Nodes.Remove(Noode)
                    PNode.PrevNode.Nodes.Add(Noode)
                    Me.lst_Current.SelectedNode = Noode
                End If
            Else
                ' The position is read before Remove because the node is taken out and put back
                ' one slot earlier. Reassigning SelectedNode keeps the moved node selected.
                INDX = Noode.Index
                PNode.Nodes.Remove(Noode)
                PNode.Nodes.Insert(INDX - 1, Noode)
                Me.lst_Current.SelectedNode = Noode
            End If
            ' Writing positions and folder membership back through SetGroupsAndIndexes is what
            ' makes the move survive the next GraphStateLoadList.
            SetGroupsAndIndexes()
        Else
            If Noode.Index <> 0 Then
                INDX = Noode.Index
                Me.lst_Current.Nodes.Remove(Noode)
                Me.lst_Current.Nodes.Insert(INDX - 1, Noode)
                Me.lst_Current.SelectedNode = Noode
            End If
            SetGroupsAndIndexes()
        End If

    End Sub

    ''' <summary>
    ''' Mirror of menuMoveGraphUp. A graph that is last in its folder goes to position 0 of the next
    ''' folder, or stays if there is no next folder. Other graphs swap with the next sibling. A
    ''' folder moves down unless it is already the last root.
    ''' </summary>
    Public Sub menuMoveGraphDown()
        Dim Noode As TreeNode = Me.lst_Current.SelectedNode
        If Noode Is Nothing Then Exit Sub
        Dim INDX As Integer
        If Noode.Level = 1 Then
            Dim PNode As TreeNode = Noode.Parent

            If Noode.Index = PNode.Nodes.Count - 1 Then
                If PNode.NextNode Is Nothing Then Exit Sub
                PNode.Nodes.Remove(Noode)
                PNode.NextNode.Nodes.Insert(0, Noode)
                Me.lst_Current.SelectedNode = Noode
            Else
                INDX = Noode.Index
                PNode.Nodes.Remove(Noode)
                PNode.Nodes.Insert(INDX + 1, Noode)
                Me.lst_Current.SelectedNode = Noode
                SetGroupsAndIndexes()
            End If
        Else
            If Noode.Index = Me.lst_Current.Nodes.Count - 1 Then Exit Sub
            INDX = Noode.Index
            Me.lst_Current.Nodes.Remove(Noode)
            Me.lst_Current.Nodes.Insert(INDX + 1, Noode)
            Me.lst_Current.SelectedNode = Noode
            SetGroupsAndIndexes()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes every graph-list menu item from the selection. It starts by disabling every item
    ''' linked in ts_GraphList and making each one visible, so anything not re-enabled below stays
    ''' disabled. Folder and graph-item branches follow, then the move-to-folder submenu, then the
    ''' Replace Graph in List item on FORMGraph.
    ''' </summary>
    Public Sub SetCMList()
        If LanguageObj Is Nothing Then Exit Sub
        For Each L As BarItemLink In FORMMenus.ts_GraphList.CommandLinks
            L.Item.Enabled = False
            CType(L.Item, AFTBarItem).Visible = True
        Next

        ' At ComplexityLevel 100 or above, the per-graph new-tab loads and the folder creation and
        ' move items are hidden, and the two same-graph and same-tab folder loads are shown.
        If ComplexityLevel >= 100 Then
            FORMMenus.tb_gr_LoadInNewTab.Visible = False
            FORMMenus.tb_Gr_LoadSetsInNewTabs.Visible = False
            FORMMenus.tb_gr_LoadSetsSame.Visible = True
            FORMMenus.tb_gr_LoadAllInSameGraph.Visible = True
            FORMMenus.tb_gr_AddNewGroup.Visible = False
            FORMMenus.tb_gr_MovetoGroup.Visible = False
            FORMMenus.tb_gr_NewGroup.Visible = False
        End If

        If lst_Current.SelectedNode Is Nothing Then

        Else

            ' Folder selected. Rename, add-folder and delete are enabled here; delete is turned
            ' off again further down for the folder with an empty Name. The load, layout, print
            ' and bulk items need the folder to have at least one child.
            If TypeOf (lst_Current.SelectedNode.Tag) Is CGraphGroup Then
                FORMMenus.tb_Gr_Rename.Enabled = True
                FORMMenus.tb_gr_AddNewGroup.Enabled = True
                FORMMenus.tb_gr_delete.Enabled = True
                If ComplexityLevel >= 100 Then
                    FORMMenus.tb_gr_GraphMoveDown.Visible = False
                    FORMMenus.tb_gr_GraphMoveUp.Visible = False
                    FORMMenus.tb_gr_delete.Visible = False
                End If
                If lst_Current.SelectedNode.Nodes.Count > 0 Then

                    FORMMenus.tb_gr_FolderLoad.Enabled = True
                    FORMMenus.tb_gr_LoadSetsSame.Enabled = True
                    FORMMenus.tb_Gr_LoadSetsInNewTabs.Enabled = True
                    FORMMenus.tb_gr_GroupLoadLayout.Enabled = True
                    FORMMenus.tb_gr_GroupSaveLayout.Enabled = True
                    FORMMenus.tb_gr_FolderLoadMenu.Enabled = True
                    FORMMenus.tb_gr_FolderCloseItems.Enabled = True
                    FORMMenus.tb_gr_GraphDeleteItems.Enabled = True
                    FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = True

                    ' LoadAllInSameGraph stays enabled only if every child has at most one
                    ' Multiparams entry and all children share the same non-empty XUnits. With
                    ' children in m, m and ft, the third one differs and the item is disabled. If
                    ' the first child's XUnits is empty, the item is disabled straight away.
                    Dim XUN As String = ""
                    Dim FirstNodeChecked As Boolean = True
                    For Each N As TreeNode In lst_Current.SelectedNode.Nodes
                        If CType(N.Tag, Graph_Cls).Multiparams.Count > 1 Then
                            FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = False
                        End If

                        If XUN = "" Then
                            XUN = CType(N.Tag, Graph_Cls).XUnits
                        ElseIf XUN = CType(N.Tag, Graph_Cls).XUnits Then

                        Else
                            FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = False
                        End If

                        If XUN = "" Then FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = False


                    Next
                    FORMMenus.tb_gr_PrintAll.Enabled = True

                    ' The MultiScenario item is visible only for application numbers 1 and 6.
                    Select Case GetAppNumber()
                        Case 1, 6
                            FORMMenus.tb_gr_MultiScenario.Visible = True
                        Case Else
                            FORMMenus.tb_gr_MultiScenario.Visible = False
                    End Select

                    ' A multi-scenario folder is opened through its own dialog, so the ordinary
                    ' folder loads, the layouts and print are turned off. Deleting its items stays
                    ' enabled.
                    If CType(lst_Current.SelectedNode.Tag, CGraphGroup).MultiScenario Then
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
                        FORMMenus.tb_gr_PrintAll.Enabled = False
                    Else
                        FORMMenus.tb_gr_MultiScenario.Enabled = False
                    End If

                    ' Close-items is decided again here and overrides the branch above. It is
                    ' enabled when at least one child's trimmed text matches an open tab in
                    ' GraphTabInfos.
                    FORMMenus.tb_gr_FolderCloseItems.Enabled = False
                    For Each N As TreeNode In lst_Current.SelectedNode.Nodes
                        If FormGraphTabber.GraphTabInfos.Contains(N.Text.Trim) Then
                            FORMMenus.tb_gr_FolderCloseItems.Enabled = True
                        End If
                    Next

                    ' Layout save and load are offered only when the active tiler belongs to this
                    ' folder and either holds at most one graph or its second graph has an empty
                    ' graphset Name. The items are disabled when the tiler has no folder, belongs
                    ' to another folder, or has a named second graph.
                    If FORMGraph.docGraphTiler.GraphGroup Is Nothing Then
                        FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
                        FORMMenus.tb_gr_GroupLoadLayout.Enabled = False
                    ElseIf FORMGraph.docGraphTiler.GraphGroup.Name = CType(lst_Current.SelectedNode.Tag, CGraphGroup).Name Then
                        Dim graphs As List(Of Graph_UC) = FORMGraph.GetGraphs()
                        If graphs.Count > 1 Then
                            If graphs(1).GraphGraphset.Name = "" Then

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
                    FORMMenus.tb_gr_PrintAll.Text = "Print Preview Folder Items"
                End If

                If CType(lst_Current.SelectedNode.Tag, CGraphGroup).Name = "" Then
                    FORMMenus.tb_gr_delete.Enabled = False
                End If
                FORMMenus.tb_Gr_Rename.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Rename Folder") & "..."

                FORMMenus.tb_gr_delete.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Delete Folder")
                FORMMenus.tb_gr_GraphSetCopy.Enabled = False
                FORMMenus.tb_gr_GraphSetCopy.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Copy Graph Item") & "..."


                FORMMenus.tb_gr_GraphMoveUp.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Folder Up")
                FORMMenus.tb_gr_GraphMoveDown.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Folder Down")

                ' Folder move items follow the root position: up unless the folder is first, down
                ' unless it is last.
                If lst_Current.SelectedNode.Index = 0 Then
                Else
                    FORMMenus.tb_gr_GraphMoveUp.Enabled = True
                End If

                If lst_Current.SelectedNode.Index = lst_Current.Nodes.Count - 1 Then
                Else
                    FORMMenus.tb_gr_GraphMoveDown.Enabled = True
                End If
            Else
                ' Graph item selected. Load and load-in-new-tab are disabled when a tab already
                ' shows this graph, matched by the trimmed node text.
                If FormGraphTabber.GraphTabInfos.Contains(lst_Current.SelectedNode.Text.Trim) Then
                    FORMMenus.tb_gr_Load.Enabled = False
                    FORMMenus.tb_gr_LoadInNewTab.Enabled = False
                Else
                    FORMMenus.tb_gr_Load.Enabled = True
                    FORMMenus.tb_gr_LoadInNewTab.Enabled = True
                End If
                FORMMenus.tb_gr_MultiScenario.Visible = False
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

                FORMMenus.tb_Gr_Rename.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Rename Graph Item") & "..."
                FORMMenus.tb_gr_delete.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Delete Graph Item")
                FORMMenus.tb_gr_save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Save Graph")

                FORMMenus.tb_gr_MovetoGroup.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Graph Item To Folder")
                FORMMenus.tb_gr_GraphMoveUp.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Graph Item Up")
                FORMMenus.tb_gr_GraphMoveDown.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Graph Item Down")

                FORMMenus.tb_gr_GraphSetCopy.Enabled = True
                FORMMenus.tb_gr_GraphSetCopy.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Duplicate Graph Item") & "..."

                ' Graph move items follow the position inside the graph's own folder. At the first
                ' or last position the item stays disabled, even though the move methods can carry
                ' a graph into the neighbouring folder.
                If lst_Current.SelectedNode.Index > 0 Then FORMMenus.tb_gr_GraphMoveUp.Enabled = True
                If lst_Current.SelectedNode.Index < lst_Current.SelectedNode.Parent.Nodes.Count - 1 Then FORMMenus.tb_gr_GraphMoveDown.Enabled = True

            End If
        End If
        'Move to Group
        If lst_Current.SelectedNode Is Nothing Then
        Else
            ' The move-to-folder submenu is rebuilt on every call. It gets one button for each
            ' folder except the graph's current one (compared trimmed and ignoring case), with the
            ' "" folder shown by its DisplayName. A <New Folder> entry comes last, with a
            ' delimiter before it when other entries exist. VB's relaxed delegate conversion lets
            ' the argument-less menuNewGroup handle ItemClick.
            If lst_Current.SelectedNode.Level = 1 Then
                Dim GS As Graph_Cls = lst_Current.SelectedNode.Tag
                FORMMenus.tb_gr_MovetoGroup.CommandLinks.Clear()
                For Each Key As String In Graph.CurrentGraphGroups.Keys
                    If GS.Group.Trim.ToUpper <> Key.Trim.ToUpper Then
                        Dim NEwitem As New AFTBarButtonItem
                        If Key.Trim = "" Then
                            NEwitem.Text = Graph.CurrentGraphGroups(Key).DisplayName
                            NEwitem.UserData = ""
                        Else
                            NEwitem.Text = Key
                            NEwitem.UserData = Key
                        End If


                        AddHandler NEwitem.ItemClick, AddressOf menuMoveGroup
                        FORMMenus.tb_gr_MovetoGroup.CommandLinks.Add(NEwitem)
                    End If
                Next
                Dim NewNewItem As New AFTBarButtonItem
                NewNewItem.Text = "<New Folder>"
                If FORMMenus.tb_gr_MovetoGroup.CommandLinks.Count > 0 Then NewNewItem.Delimiter = True
                AddHandler NewNewItem.ItemClick, AddressOf menuNewGroup
                FORMMenus.tb_gr_MovetoGroup.CommandLinks.Add(NewNewItem)
            End If
        End If


        ' Replace Graph in List starts disabled and is enabled only when a graph item is selected,
        ' a graph is open, and that graph is either unsaved (empty graphset Name) or saved under a
        ' different name than the selection. The label then ends with the selected item's name.
        FORMGraph.tb_gr_SaveOverwrite.Enabled = False
        FORMGraph.tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List") & ":"
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        If lst_Current.SelectedNode.Level = 0 Then Exit Sub
        If FORMGraph.GraphExists Then
            If FORMMDI.GraphList.lst_Current.SelectedNode.Level = 0 Then Exit Sub
            If FORMGraph.GraphGraphset.Name = "" Or
                FORMGraph.GraphGraphset.Name <> FORMMDI.GraphList.lst_Current.SelectedNode.Text Then

                FORMGraph.tb_gr_SaveOverwrite.Enabled = True
                FORMGraph.tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List") & ": " & lst_Current.SelectedNode.Text
            End If
        End If
    End Sub
    Private Sub lst_Current_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles lst_Current.BeforeSelect

    End Sub
    ''' <summary>
    ''' Refreshes the menus, then brings a selected graph item's tab forward by its trimmed text.
    ''' DoEvents lets the tab switch be processed before the handler returns. When ShowMenu is set,
    ''' the graph-list toolbar is shown again if it had been hidden.
    ''' </summary>
    Friend Sub lst_Current_selectednodeChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles lst_Current.AfterSelect
        SetCMList()
        If lst_Current.SelectedNode Is Nothing Then
        ElseIf lst_Current.SelectedNode.Level = 0 Then
        Else
            Dim x As String = lst_Current.SelectedNode.Text.Trim
            FormGraphTabber.ActiveTabSet(lst_Current.SelectedNode.Text.Trim)
            Application.DoEvents()
        End If
        If ShowMenu = True And FORMMenus.tsb_GraphList.Visible = False Then FORMMenus.tsb_GraphList.Visible = True
    End Sub

    ''' <summary>
    ''' Renames the selected folder or graph through the name dialog. The dialog adds a " (n)"
    ''' suffix when the new name clashes with any graph or folder. Returning an empty string
    ''' (cancel) or a name that differs from the old one only in case ends the method without
    ''' changes.
    ''' </summary>
    Friend Sub menuRename()
        If lst_Current.SelectedNode Is Nothing Then Exit Sub

        If TypeOf (lst_Current.SelectedNode.Tag) Is CGraphGroup Then
            Dim GG As CGraphGroup = CType(lst_Current.SelectedNode.Tag, CGraphGroup)
            Dim OldName As String
            If GG.Name = "" Then
                OldName = GG.DisplayName
            Else
                OldName = GG.Name
            End If
            Dim NEwName As String = GetGraphName(OldName, OldName, "Rename Folder", True)
            If NEwName = "" Then Exit Sub
            If ToUpperAFT(NEwName.Trim) = ToUpperAFT(GG.Name.Trim) Then Exit Sub

            ' The folder with an empty Name stays keyed by "" and only gets a new DisplayName. A
            ' named folder is re-keyed by removing and re-adding it under the new name, and each
            ' child's Group is updated, because GraphStateLoadList places graphs by Group.
            If GG.Name = "" Then
                GG.DisplayName = NEwName
            Else
                Graph.CurrentGraphGroups.Remove(GG.Name)
                GG.Name = NEwName
                Graph.CurrentGraphGroups.Add(GG.Name, GG)
                For Each N As TreeNode In lst_Current.SelectedNode.Nodes
                    CType(N.Tag, Graph_Cls).Group = NEwName
                Next
            End If
            GraphStateLoadList(NEwName)
        Else

            Dim GS As Graph_Cls = CType(lst_Current.SelectedNode.Tag, Graph_Cls)
            Dim ogname As String = GS.Name

            Dim NEwName As String = GetGraphName(GS.Name, GS.Name, "Rename Graph", True)
            If NEwName = "" Then Exit Sub
            If ToUpperAFT(NEwName.Trim) = ToUpperAFT(GS.Name.Trim) Then Exit Sub
            GS.Name = NEwName
            GraphStateLoadList(NEwName)
            ' If the open graph carries the old name, it is renamed too, so that matching tabs by
            ' name keeps working. Its property change is then raised and the tab styles are
            ' refreshed.
            If FORMGraph.GraphGraphset.Name = ogname Then
                FORMGraph.GraphGraphset.Name = NEwName
                FORMGraph.GraphPropertiesChanged(FORMGraph.GraphGraphset)
                FormGraphTabber.SetTabStyles()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves the active tab's tiler layout string into the folder behind the selected node.
    ''' </summary>
    Friend Sub menuSaveGroupLayout()
        If FormGraphTabber.TabbedView1.ActiveDocument Is Nothing Then Exit Sub
        SaveLayout(lst_Current.SelectedNode.Tag, CType(FormGraphTabber.TabbedView1.ActiveDocument.Control, GraphTiler_UC).GetLayout)
    End Sub

    ''' <summary>
    ''' GraphCount is stored alongside the layout so that menuLoadGroupLayout can refuse a layout
    ''' saved for a different number of graphs. The folder is the selected node itself or, for a
    ''' graph item, its parent.
    ''' </summary>
    Friend Sub SaveLayout(ggroup As CGraphGroup, Layout As String)
        Dim rootNode As TreeNode
        If lst_Current.SelectedNode.Level = 1 Then
            rootNode = lst_Current.SelectedNode.Parent
        Else
            rootNode = lst_Current.SelectedNode
        End If

        ggroup.GraphCount = rootNode.Nodes.Count
        ggroup.Layout = Layout
    End Sub

    ''' <summary>
    ''' Clears the folder's saved layout, then resets the graphs in the active tiler when a tab is
    ''' active.
    ''' </summary>
    Friend Sub menuResetGroupLayout()
        Dim RootNode As TreeNode
        If lst_Current.SelectedNode.Level = 1 Then
            RootNode = lst_Current.SelectedNode.Parent
        Else
            RootNode = lst_Current.SelectedNode
        End If
        CType(RootNode.Tag, CGraphGroup).Layout = ""
        If FormGraphTabber.TabbedView1.ActiveDocument Is Nothing Then Exit Sub
        CType(FormGraphTabber.TabbedView1.ActiveDocument.Control, GraphTiler_UC).ResetGraphs()
    End Sub

    ''' <summary>
    ''' Applies the folder's saved layout to the active tiler. Nothing happens when the layout is
    ''' empty or its stored GraphCount differs from the child count of the selected node.
    ''' menuLoadSetsInSameTab calls this while the folder itself is selected.
    ''' </summary>
    Friend Sub menuLoadGroupLayout()
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        Dim Layout As String = ""
        Dim rootNode As TreeNode
        If lst_Current.SelectedNode.Level = 1 Then
            rootNode = lst_Current.SelectedNode.Parent
        Else
            rootNode = lst_Current.SelectedNode
        End If

        Layout = CType(rootNode.Tag, CGraphGroup).Layout
        Dim graphcount As Integer = CType(rootNode.Tag, CGraphGroup).GraphCount

        If Layout = "" Or Not (graphcount = lst_Current.SelectedNode.Nodes.Count) Then
            Exit Sub
        Else
            CType(FormGraphTabber.TabbedView1.ActiveDocument.Control, GraphTiler_UC).setLayout(Layout)
        End If
    End Sub
    ''' <summary>
    ''' Creates a folder from a selected graph item and moves the item into it by setting its Group.
    ''' If a folder with that name is already registered it is reused, and the rebuild places the
    ''' graph under it.
    ''' </summary>
    Friend Sub menuNewGroup()
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        If lst_Current.SelectedNode.Level = 1 Then
            Dim GS As Graph_Cls = CType(lst_Current.SelectedNode.Tag, Graph_Cls)
            Dim NewName As String = GetGraphName("", "New Folder", "New Folder", True)
            If NewName = "" Then Exit Sub
            If ToUpperAFT(NewName.Trim) = ToUpperAFT(GS.Name.Trim) Then Exit Sub
            GS.Group = NewName
            If Graph.CurrentGraphGroups.ContainsKey(NewName) = False Then
                Graph.CurrentGraphGroups.Add(NewName, New CGraphGroup(NewName))
            End If
            GraphStateLoadList(NewName)
        End If
    End Sub

    ''' <summary>
    ''' Prompts for a folder name; the dialog's multi-scenario checkbox comes back through the ByRef
    ''' MakeMultiScenario argument. A new CGraphGroup is then registered under that name with the
    ''' chosen flag.
    ''' </summary>
    Friend Sub menuAddNewGroup()
        Dim MScenario As Boolean = False
        Dim NewName As String = GetGraphName("", "New Folder", "New Folder", True, MScenario)
        If NewName = "" Then Exit Sub

        ' GetGraphName has already suffixed any name that matches an existing graph or folder
        ' ignoring case; this exact-key test is a further guard.
        If Graph.CurrentGraphGroups.Keys.Contains(NewName) Then Exit Sub
        Dim GraphNode As New TreeNode(NewName)
        GraphNode.ImageIndex = 11
        GraphNode.SelectedImageIndex = 11

        Dim Added As Boolean = False
        ' Sorted insert that starts at index 1, so the first root keeps its place. The node goes
        ' before the first later root whose trimmed text compares greater, ignoring case: with
        ' roots [first, Alpha, Gamma], "Beta" is inserted at 2. The rebuild below clears and
        ' recreates every node from CurrentGraphGroups, so the final root order is whatever that
        ' rebuild produces.
        For Indx As Integer = 1 To Me.lst_Current.Nodes.Count - 1
            If String.Compare(NewName.ToUpper, Me.lst_Current.Nodes(Indx).Text.Trim, StringComparison.OrdinalIgnoreCase) < 0 Then
                Me.lst_Current.Nodes.Insert(Indx, GraphNode)
                Added = True
                Exit For
            End If
        Next
        If Added = False Then Me.lst_Current.Nodes.Add(GraphNode)
        Dim NewGroup As New CGraphGroup(GraphNode.Text)
        NewGroup.MultiScenario = MScenario
        Graph.CurrentGraphGroups.Add(GraphNode.Text, NewGroup)
        GraphStateLoadList(GraphNode.Text)

    End Sub
    ''' <summary>
    ''' Moves the selected graph into the folder whose name is the clicked item's Tag, or delegates
    ''' to menuNewGroup when the Tag is "&lt;New Folder&gt;".
    ''' </summary>
    Friend Sub menuMoveGroup(o As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim NewGroupName As String = e.Item.Tag
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        If lst_Current.SelectedNode.Level = 1 Then
            If NewGroupName = "<New Folder>" Then
                menuNewGroup()
            Else
                Dim gs As Graph_Cls = CType(lst_Current.SelectedNode.Tag, Graph_Cls)
                ' A multi-scenario folder accepts only graphs with GraphType 0. Any other graph
                ' gets a warning, worded by application number, and is not moved.
                If Graph.CurrentGraphGroups.ContainsKey(NewGroupName) AndAlso Graph.CurrentGraphGroups(NewGroupName).MultiScenario AndAlso gs.GraphType <> 0 Then
                    Dim gType As String
                    Dim messbar As String = ""
                    Dim isCompFan = GetAppNumber(messbar) = appNumbers.appNumberArrow
                    messbar = ""
                    gType = If(isCompFan Or GetAppNumber(messbar) = appNumbers.appNumberXStream, "Compressor/Fan", "Pump")
                    messbar = "Only " + gType + " vs. System Curve graph types can be added to a Multi-Scenario graph folder."

                    ShowMessage(messbar, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1)
                    Return
                End If
                gs.Group = NewGroupName
                ' An Index of 1000 makes the rebuild's insertion loop place the graph after every
                ' sibling with a lower Index, which means at the end of any folder with fewer than
                ' 1000 items. SetGroupsAndIndexes then renumbers it to that position.
                gs.Index = 1000
                GraphStateLoadList(gs.Name)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected graph into a new list item: properties, Format, ScenarioData and Type
    ''' are copied through their Get/Set property methods. Without MultiScenarioNode, the copy goes
    ''' into the selected graph's folder. With it, as in a drop onto a multi-scenario folder or
    ''' item, the copy goes there after a saved-state check and a unit check. Any exception ends the
    ''' method silently.
    ''' </summary>
    Friend Sub menuDupe(Optional MultiScenarioNode As TreeNode = Nothing)
        Try
            If lst_Current.SelectedNode Is Nothing Then Exit Sub
            Dim GS As New Graph_Cls
            Dim OldGo As Graph_Cls = CType(lst_Current.SelectedNode.Tag, Graph_Cls)
            GS.SetProperties(OldGo.GetProperties)
            GS.Format.SetProperties(OldGo.Format.GetProperties)
            GS.ScenarioData.SetProperties(OldGo.ScenarioData.GetProperties)
            GS.Type = OldGo.Type

            Dim MultiScenarioGroup As String = ""
            Dim MultiScenarioIndex As Integer = 0

            Dim NewName As String

            If MultiScenarioNode Is Nothing Then
                NewName = GetGraphName("", OldGo.Name, "Duplicate Graph", True)
            Else
                NewName = GetGraphName("", OldGo.Name, "Add Multi-Scenario Graph", True)


                ' A graph-item target supplies its folder and its own Index. The copy is added
                ' last to CurrentGraphSets, so with an equal Index the rebuild inserts it just
                ' before the target. A folder target uses Index 0, which puts the copy first. The
                ' folder's first child becomes the sample for the unit check.
                Dim seriesBeforeCount = 0
                Dim sampleGraph As Graph_Cls
                If MultiScenarioNode.Level = 1 Then
                    MultiScenarioGroup = CType(MultiScenarioNode.Tag, Graph_Cls).Group
                    MultiScenarioIndex = CType(MultiScenarioNode.Tag, Graph_Cls).Index
                    seriesBeforeCount = MultiScenarioNode.Parent.Nodes.Count
                    sampleGraph = CType(MultiScenarioNode.Parent.Nodes(0).Tag, Graph_Cls)
                Else
                    MultiScenarioGroup = CType(MultiScenarioNode.Tag, CGraphGroup).Name
                    MultiScenarioIndex = 0
                    seriesBeforeCount = MultiScenarioNode.Nodes.Count
                    If seriesBeforeCount > 0 Then
                        sampleGraph = CType(MultiScenarioNode.Nodes(0).Tag, Graph_Cls)
                    End If
                End If

                'Check for x and y units
                If FormGraphTabber.GraphTabInfos(lst_Current.SelectedNode.Text.Trim).Changed Then
                    Dim s As String = "The graph list item you are trying to add has changed.  Save the current graph list item before proceeding."

                    ShowMessage(s, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                ' The units must match the folder's first graph, checked x before y. A source in
                ' units "A" dropped on a folder in units "B" stops here with a message naming
                ' both. An empty folder skips the check.
                Dim slangstring As New StringBuilder
                If seriesBeforeCount <> 0 Then
                    If sampleGraph.XUnits <> GS.XUnits Then
                        slangstring.AppendLine("You cannot add the current graph list item to the multi-scenario folder because the units are different than the existing graph items in the multi-scenario folder. ")
                        slangstring.AppendLine()
                        slangstring.Append("The current graph list item x-units of '").Append(GS.XUnits).Append("' do not match the Multi-scenario folder x-units of '").Append(sampleGraph.XUnits).Append("'.")
                        Dim s As String = slangstring.ToString

                        ShowMessage(s, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    ElseIf sampleGraph.YUnits <> GS.YUnits Then
                        slangstring.AppendLine("You cannot add the current graph list item to the multi-scenario folder because the units are different than the existing graph items in the multi-scenario folder. ")
                        slangstring.AppendLine()
                        slangstring.Append("The current graph list item y-units of '").Append(GS.YUnits).Append("' do not match the Multi-scenario folder y-units of '").Append(sampleGraph.YUnits).Append("'.")
                        Dim s As String = slangstring.ToString

                        ShowMessage(s, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If

            End If


            ' An empty name means the dialog was cancelled. Comparing with GS.Name, which still
            ' holds the copied source name, stops a copy that would share the source's name.
            If String.IsNullOrEmpty(NewName) Then
                Exit Sub
            ElseIf ToUpperAFT(NewName.Trim) = ToUpperAFT(GS.Name.Trim) Then
                Exit Sub
            End If

            GS.Name = NewName
            ' The folder comes from the selection: a folder node directly, or a graph item's
            ' parent. A multi-scenario drop then overrides both Group and Index with the values
            ' captured above.
            If FORMMDI.GraphList.lst_Current.SelectedNode Is Nothing Then
                GS.Group = ""
            Else
                If FORMMDI.GraphList.lst_Current.SelectedNode.Level = 0 Then
                    GS.Group = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Tag, CGraphGroup).Name
                Else
                    GS.Group = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Parent.Tag, CGraphGroup).Name
                End If

                If MultiScenarioNode IsNot Nothing Then
                    GS.Group = MultiScenarioGroup
                    GS.Index = MultiScenarioIndex

                End If

            End If
            CurrentGraphSets.Add(GS)
            GraphStateLoadList(NewName)

        Catch MyEx As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Saves the graph open in FORMGraph as a new list item and returns its final name, or "" when
    ''' cancelled or refused. An explicit GroupName and Name allow batch callers to skip the folder
    ''' lookup and the dialog.
    ''' </summary>
    Friend Function menuNew(Optional ByVal GroupName As String = "", Optional ByVal Name As String = "") As String
        If GroupName = "" Then
            If FORMMDI.GraphList.lst_Current.SelectedNode Is Nothing Then
                GroupName = ""
            ElseIf FORMMDI.GraphList.lst_Current.SelectedNode.Level = 0 Then
                GroupName = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Tag, CGraphGroup).Name
            Else
                GroupName = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Parent.Tag, CGraphGroup).Name
            End If
            ' This check runs only when no GroupName is passed, so callers that supply one, such
            ' as BatchMultiScenario, skip the GraphType restriction for multi-scenario folders.
            If FORMGraph.GraphGraphset.GraphType <> 0 And CurrentGraphGroups(GroupName).MultiScenario Then
                Dim s As String = "You can't save this type of graph to a Multi-Scenario Graph Folder." & Chr(13) & Chr(10) & "Please select another graph folder to save to."

                ShowMessage(s, MessageBoxButtons.OK, MessageBoxIcon.Stop, Nothing, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1)
                Return ""
            End If
        End If

        ' A caller-supplied name is used without showing the dialog (prompt False), but
        ' GetGraphName still adds a " (n)" suffix if the name clashes.
        If Name = "" Then
            Name = GetGraphName("", Name, "Add to Graph List", True)
        Else
            Name = GetGraphName("", Name, "Add to Graph List", False)
        End If

        If Name <> "" Then
            Dim GS As New Graph_Cls
            GS.Name = Name
            GS.SetProperties(FORMGraph.GraphGraphset.GetProperties)
            GS.Format.SetProperties(FORMGraph)


            ' An Index of 99999 puts the new item after any sibling with a lower Index on the
            ' rebuild. The open graph's graphset gets the same Name and Group, so tab styling and
            ' the Replace Graph in List check recognise it as this list item.
            GS.Index = 99999
            GS.Group = GroupName
            FORMGraph.GraphGraphset.Name = GS.Name
            FORMGraph.GraphGraphset.Group = GS.Group
            FORMGraph.GraphGraphset.Index = 999
            CurrentGraphSets.Add(GS)
            FormGraphTabber.SetTabStyles()

            GraphStateLoadList(GS.Name)
            FORMMDI.GraphList.Invalidate()
            Return GS.Name
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Overwrites the selected graph item with the current graph's settings from
    ''' FORMGraphData.DataGraphSet and the formatting from FORMGraph, then rebuilds the list with
    ''' the item still selected.
    ''' </summary>
    Friend Sub menuSave()
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        If lst_Current.SelectedNode.Level = 1 Then
            Dim GS As Graph_Cls = CType(lst_Current.SelectedNode.Tag, Graph_Cls)
            GS.SetProperties(FORMGraphData.DataGraphSet.GetProperties)
            GS.Format.SetProperties(FORMGraph)
            GraphStateLoadList(GS.Name)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected graph or folder. Graph deletion asks through MsgBox unless Prompt is
    ''' False. Folder deletion always asks, names the folder, and warns when it has children. Tab
    ''' styles are refreshed at the end on every path.
    ''' </summary>
    Friend Sub menuDelete(Optional ByVal Prompt As Boolean = True)
        If lst_Current.SelectedNode Is Nothing Then
        ElseIf lst_Current.SelectedNode.Level = 1 Then
            If lst_Current.SelectedNode.Tag Is Nothing Then
            Else
                Dim GS As Graph_Cls = CType(lst_Current.SelectedNode.Tag, Graph_Cls)
                If Prompt = True Then
                    If MsgBox("Are you sure you want to delete Graph: '" & GS.Name & "'?",
                          MsgBoxStyle.OkCancel, "Delete Graph") = MsgBoxResult.Ok Then
                        CurrentGraphSets.Remove(GS)
                        ' An open tab for the deleted graph is kept but detached: clearing its
                        ' graphset Name and raising the change turns it into an unsaved graph
                        ' instead of closing it.
                        If FormGraphTabber.GraphTabInfos.ContainsKey(GS.Name) Then
                            Dim GTI As GraphTabber_Form.GraphTabInfo = FormGraphTabber.GraphTabInfos(GS.Name)
                            GTI.Graph.GraphGraphset.Name = ""
                            GTI.Graph.GraphPropertiesChanged(GTI.Graph.GraphGraphset)
                        End If
                        ' The argument 0 rebuilds the list and leaves the first root selected.
                        GraphStateLoadList(0)
                    End If
                Else
                    CurrentGraphSets.Remove(GS)
                    If FormGraphTabber.GraphTabInfos.ContainsKey(GS.Name) Then
                        Dim GTI As GraphTabber_Form.GraphTabInfo = FormGraphTabber.GraphTabInfos(GS.Name)
                        GTI.Graph.GraphGraphset.Name = ""
                        GTI.Graph.GraphPropertiesChanged(GTI.Graph.GraphGraphset)
                    End If
                    GraphStateLoadList(0)

                End If
            End If
        ElseIf lst_Current.SelectedNode.Level = 0 Then
            If lst_Current.SelectedNode.Tag Is Nothing Then
            Else
                Dim GG As CGraphGroup = CType(lst_Current.SelectedNode.Tag, CGraphGroup)
                Dim sb As New StringBuilder

                sb.Append("Are you sure you want to delete Folder: '").Append(GG.Name).AppendLine("'?")
                If lst_Current.SelectedNode.Nodes.Count > 0 Then
                    sb.AppendLine()
                    sb.Append("Note: The graphs in the folder will also be deleted.")
                End If

                Dim s As String = sb.ToString

                If ShowMessage(s, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    ' Tabs showing the folder's graphs are closed first without a prompt, so any
                    ' unsaved changes in them are dropped. The graph objects are then removed from
                    ' CurrentGraphSets one by one.
                    MenuCloseAll(False)
                    For Each N As TreeNode In lst_Current.SelectedNode.Nodes
                        CurrentGraphSets.Remove(CType(N.Tag, Graph_Cls))
                        If FormGraphTabber.GraphTabInfos.ContainsKey(CType(N.Tag, Graph_Cls).Name) Then
                            Dim GTI As GraphTabber_Form.GraphTabInfo = FormGraphTabber.GraphTabInfos(CType(N.Tag, Graph_Cls).Name)
                            GTI.Graph.GraphGraphset.Name = ""
                            GTI.Graph.GraphPropertiesChanged(GTI.Graph.GraphGraphset)
                        End If

                    Next
                    ' The folder is removed by its Name key. A tab whose name equals the folder
                    ' name is detached the same way as a graph tab.
                    CurrentGraphGroups.Remove(GG.Name)
                    If FormGraphTabber.GraphTabInfos.ContainsKey(GG.Name) Then
                        Dim GTI As GraphTabber_Form.GraphTabInfo = FormGraphTabber.GraphTabInfos(GG.Name)
                        GTI.Graph.GraphGraphset.Name = ""
                        GTI.Graph.GraphPropertiesChanged(GTI.Graph.GraphGraphset)
                    End If

                    GraphStateLoadList(0)
                End If
            End If

        End If
        FormGraphTabber.SetTabStyles()

    End Sub
    ''' <summary>
    ''' Sends the selected graph, or every graph in the selected folder, to print preview. Each
    ''' graph is rebuilt from a copy of its list item, captured as a PNG bitmap, and added as one
    ''' page of an AFTDiagram.
    ''' </summary>
    Public Sub menuPrintAll()
        Dim LastActiveTabSetText As String
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        If lst_Current.SelectedNode.Level = 1 Then
            GraphProcessStart(True)

            Dim Cm As New AFTDiagram
            Dim Prg1 As New Cancel_Form
            Dim PTop As Integer = 10
            Dim PLeft As Integer = 10

            My.Application.DoEvents()

            ' The graph is rebuilt from a new Graph_Cls built from the stored item, so building
            ' does not alter the list entry.
            FORMGraphData.DataGraphSet = New Graph_Cls(CType(lst_Current.SelectedNode.Tag, Graph_Cls))
            FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
            FORMGraphData.BuildGraph(lst_Current.SelectedNode.Text)

            Prg1.Close()
            Application.DoEvents()
            Dim bi1 As Bitmap = FORMGraph.GraphGetImage(Imaging.ImageFormat.Png)
            Cm.AFTCustomPrintObjects.Add(bi1)
            Cm.Margin = New System.Windows.Forms.Padding(10)
            ' Page setup slot 4 is cloned into the diagram and cloned back afterwards, so settings
            ' changed through the diagram are kept for the next print.
            Cm.AFTPageConfiguration = PrintPageConfigs(4).Clone
            Cm.AFTCustomPagePrinting = True
            PrintPageConfigs(4) = Cm.AFTPageConfiguration.Clone
            Cm.Print()

            'now that the plot is done close the current graph tab
            FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
            FormGraphTabber.SetTabStyles()
            If LastActiveTabSetText <> "" Then FormGraphTabber.ActiveTabSet(LastActiveTabSetText)

            FORMGraphData.Visible = True
            GraphProcessEnd(True)
        Else
            GraphProcessStart(True)
            FORMGraphData.Visible = False
            ' The folder branch builds every graph in one temporary tab, which is closed once
            ' printing is done.
            Dim DC As BaseDocument = FormGraphTabber.AddNewGraph(Nothing, Nothing, True)
            Try

                Dim Cm As New AFTDiagram

                Dim Prg1 As New Cancel_Form
                Dim PTop As Integer = 10
                Dim PLeft As Integer = 10

                Prg1.ShowGenericMessage("Print Preview All Graphs", "Generating Graphs...", True)
                Prg1.Owner = Me
                Dim Counter As Integer = 1
                Prg1.Show()
                Prg1.Refresh()
                For Each Nood As TreeNode In lst_Current.SelectedNode.Nodes
                    ' Pressing cancel on the progress form stops the loop, and Exit Try also skips
                    ' printing. Tab cleanup and GraphProcessEnd still run because they sit after
                    ' the Try.
                    If Prg1.DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Try
                    My.Application.DoEvents()
                    Prg1.ShowGenericMessage("Print Preview All Graphs", "Generating Graphs..." & Nood.Text & " (" & Counter & " of " & lst_Current.SelectedNode.Nodes.Count & ")", True)
                    Prg1.TopMost = True


                    FORMGraphData.DataGraphSet = New Graph_Cls(CType(Nood.Tag, Graph_Cls))
                    FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                    FORMGraphData.BuildGraph(Nood.Text)
                    Prg1.Visible = False

                    My.Application.DoEvents()
                    Dim bi1 As Bitmap = FORMGraph.GraphGetImage(Imaging.ImageFormat.Png)
                    Cm.AFTCustomPrintObjects.Add(bi1)

                    Counter = Counter + 1

                    Prg1.Visible = False

                Next
                Cm.Margin = New System.Windows.Forms.Padding(10)
                Cm.AFTPageConfiguration = PrintPageConfigs(4).Clone
                Cm.AFTCustomPagePrinting = True

                Prg1.Close()
                PrintPageConfigs(4) = Cm.AFTPageConfiguration.Clone
                Cm.Print()
            Catch ex As Exception
            End Try

            'now that the plot is done close the current graph tab
            FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
            FormGraphTabber.SetTabStyles()
            If LastActiveTabSetText <> "" Then FormGraphTabber.ActiveTabSet(LastActiveTabSetText)


            FORMGraphData.Visible = True
            GraphProcessEnd(True)
        End If


    End Sub

    ''' <summary>
    ''' Batch route that copies a named graph into a multi-scenario folder without any user dialog.
    ''' It uses the two properties above and runs between GraphProcessStart and GraphProcessEnd with
    ''' the output form reactivated at the end.
    ''' </summary>
    Friend Sub BatchMultiScenario()
        Dim MyLastActveTab = LastActiveTabSetText
        FORMMDI.SetActiveForm(FormGraphTabber)

        GraphProcessStart(True)
        FORMGraphData.Visible = False
        Try
            ' The folder is created as in menuAddNewGroup, using the same sorted insert and
            ' rebuild, but its MultiScenario flag is forced to True.
            If Not Graph.CurrentGraphGroups.Keys.Contains(BatchMultiScenarioGraphFolder) Then
                Dim GraphNode As New TreeNode(BatchMultiScenarioGraphFolder)
                GraphNode.ImageIndex = 11
                GraphNode.SelectedImageIndex = 11

                Dim Added As Boolean = False
                For Indx As Integer = 1 To Me.lst_Current.Nodes.Count - 1
                    If String.Compare(BatchMultiScenarioGraphFolder.ToUpper, Me.lst_Current.Nodes(Indx).Text.Trim, StringComparison.OrdinalIgnoreCase) < 0 Then
                        Me.lst_Current.Nodes.Insert(Indx, GraphNode)
                        Added = True
                        Exit For
                    End If
                Next
                If Added = False Then Me.lst_Current.Nodes.Add(GraphNode)
                Dim NewGroup As New CGraphGroup(GraphNode.Text)
                NewGroup.MultiScenario = True
                Graph.CurrentGraphGroups.Add(GraphNode.Text, NewGroup)
                GraphStateLoadList(GraphNode.Text)
            End If

            lst_Current.SelectedNode = FindTreeNodeByText(lst_Current, BatchMultiScenarioGraphFolder)
            Dim DC As BaseDocument = FormGraphTabber.AddNewGraph(Nothing, Nothing, True)


            Dim PTop As Integer = 10
            Dim PLeft As Integer = 10

            My.Application.DoEvents()

            ' The source item is found by text and rebuilt into the temporary tab opened above, so
            ' FORMGraph holds that graph when menuNew copies it.
            Dim TN As TreeNode = FindTreeNodeByText(lst_Current, BatchMultiScenarioGraphName)
            FORMGraphData.DataGraphSet = New Graph_Cls(CType(TN.Tag, Graph_Cls))
            FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
            FORMGraphData.BuildGraph(BatchMultiScenarioGraphName)
            My.Application.DoEvents()

            Dim Ugraph As Graph_UC = FORMGraph.GetGraphs()(0)
            ' The source name already exists in the list, so GetGraphName adds a suffix. "Case A"
            ' is saved as "Case A (1)", or "Case A (2)" when "(1)" is taken. Passing the folder
            ' skips menuNew's GraphType check.
            Dim newname As String = menuNew(BatchMultiScenarioGraphFolder, BatchMultiScenarioGraphName)
            If newname.Trim <> "" Then
                Dim SSS As String = ""
                ' The tiler's first graph is renamed to match the saved item and saved.
                ' OriginalFormat is then reset to the current format before the second save.
                Ugraph.GraphGraphset.Name = newname
                Ugraph.saveGraph(SSS)
                Ugraph.GraphGraphset.OriginalFormat = Ugraph.GraphGraphset.Format.GetProperties
                FormGraphTabber.SetTabStyles()
                Ugraph.saveGraph(SSS)
            End If

        Catch ex As Exception

        End Try


        FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
        FormGraphTabber.SetTabStyles()
        FORMGraphData.Visible = True
        GraphProcessEnd(True)
        FORMMDI.SetActiveForm(FORMOutput)

        My.Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Writes a PNG image and a text data file for each graph in the folder with an empty Name into
    ''' the path folder. It does nothing when CurrentGraphSets is empty, and it builds the graphs in
    ''' one temporary tab that is closed afterwards.
    ''' </summary>
    Friend Sub BatchExport(ByVal path As String, Prefix As String)
        If CurrentGraphSets.Count = 0 Then Exit Sub
        Dim MyLastActveTab = LastActiveTabSetText
        FORMMDI.SetActiveForm(FormGraphTabber)

        GraphProcessStart(True)
        Dim DC As BaseDocument = FormGraphTabber.AddNewGraph(Nothing, Nothing, True)
        Dim ClipString As String = ""
        Try
            ' Only the first root is examined. If its folder Name is blank it becomes the
            ' selection; otherwise Exit Try skips the whole export.
            For Each Nood As TreeNode In lst_Current.Nodes
                If CType(Nood.Tag, CGraphGroup).Name.Trim = "" Then
                    lst_Current.SelectedNode = Nood
                    Exit For
                End If
                Exit Try
            Next
            Dim Prg1 As New Cancel_Form
            Dim PTop As Integer = 10
            Dim PLeft As Integer = 10

            Prg1.ShowGenericMessage("Export Graph Data and Images", "Generating Graphs...", True)
            Prg1.Owner = Me
            Dim Counter As Integer = 1
            Prg1.Show()
            Prg1.Refresh()
            For Each Nood As TreeNode In lst_Current.SelectedNode.Nodes
                My.Application.DoEvents()
                Prg1.ShowGenericMessage("Export Graph Data and Images", "Generating Graphs..." & Nood.Text & " (" & Counter & " of " & lst_Current.SelectedNode.Nodes.Count & ")", True)
                Prg1.TopMost = True


                FORMGraphData.DataGraphSet = New Graph_Cls(CType(Nood.Tag, Graph_Cls))
                FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                FORMGraphData.BuildGraph(Nood.Text)
                Prg1.Visible = False

                My.Application.DoEvents()
                ' The image is cropped by drawing it 3 pixels up and to the left onto a bitmap 6
                ' pixels smaller in each direction. An 800x600 capture becomes 794x594, losing 3
                ' pixels on every edge.
                If UseNewGraphCopyMethod Then
                    Dim bi1 As Bitmap = FORMGraph.GraphGetImage(Imaging.ImageFormat.Png)
                    Dim r As New Rectangle(-3, -3, bi1.Width - 6, bi1.Height - 6)
                    Dim mybi As New Bitmap(r.Width, r.Height)
                    Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(mybi)

                    g.DrawImage(bi1, r.X, r.Y)
                    ' Files are named from the node's 0-based position. With Prefix "Run", the
                    ' first graph writes "Run Graph 0.png" and "Run Graph 0.txt"; writing with
                    ' False replaces any existing text file of that name.
                    mybi.Save(path & "\" & Prefix & " Graph " & Nood.Index & ".png")
                    ClipString = Graphics.CopyGraphDataToStr(Nothing, Nothing)
                Else
                    FORMGraph.GRA_Data.ExportToImage(path & "\" & Prefix & " Graph " & Nood.Index & ".png", System.Drawing.Imaging.ImageFormat.Png)
                    ClipString = Graphics.CopyGraphDataToStr(FORMGraph.GRA_Data, Nothing)
                End If
                My.Computer.FileSystem.WriteAllText(path & "\" & Prefix & " Graph " & Nood.Index & ".txt", ClipString, False)

                Counter = Counter + 1

                Prg1.Visible = False
            Next
            Prg1.Close()
        Catch ex As Exception

        End Try

        'now that the plot is done close the current graph tab
        FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
        FormGraphTabber.SetTabStyles()
        FORMGraphData.Visible = True
        GraphProcessEnd(True)

    End Sub

    ''' <summary>
    ''' Removes every character that the platform rejects in file names; for example "a:b?c" becomes
    ''' "abc".
    ''' </summary>
    Private Function RemoveInvalidFileNameChars(ByVal Input As String) As String
        ' Get list of illegal path/file characters.
        Dim illegal As Char() = System.IO.Path.GetInvalidFileNameChars()
        ' Replace each illegal character in string.
        For Each value As Char In illegal
            Input = Input.Replace(value, "")
        Next
        Return Input
    End Function
    ''' <summary>
    ''' Closes the tabs of the selected folder's graphs. It returns True when the caller may go on:
    ''' nothing was open, nothing had changed, Prompt was False, or the user agreed. It returns
    ''' False when the user declines or an exception occurs.
    ''' </summary>
    Public Function MenuCloseAll(ByVal Prompt As Boolean) As Boolean
        Try
            Dim Chgd As Boolean
            Dim GiCc As New List(Of String)
            For Each N As TreeNode In lst_Current.SelectedNode.Nodes
                If FormGraphTabber.GraphTabInfos.Contains(N.Text.Trim) Then
                    GiCc.Add(N.Text)
                    If FormGraphTabber.GraphTabInfos(N.Text.Trim).Changed Then Chgd = True
                End If
            Next
            ' Chgd is reused from here on to mean "proceed". It is set by the answer when there
            ' are changes and Prompt is set, and is True in every other case.
            If Chgd And Prompt = True Then
                Dim X As String = "This operation will reload one or more open Graphs and discard the changes for those graphs.  Do you want to proceed?"
                If ShowMessage(X, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    Chgd = True
                Else
                    Chgd = False
                End If
            Else
                Chgd = True
            End If

            If Chgd Then
                For Each Gname As String In GiCc
                    Dim GTI As GraphTabber_Form.GraphTabInfo = FormGraphTabber.GraphTabInfos(Gname)
                    ' CloseOverride is set before each Close, and the first document is activated
                    ' after the loop, even when no tab was closed.
                    FormGraphTabber.CloseOverride = True
                    FormGraphTabber.TabbedView1.Controller.Close(GTI.Tab)
                Next
                FormGraphTabber.TabbedView1.Controller.Activate(FormGraphTabber.TabbedView1.Documents(0))
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Asks for confirmation, then closes the selected folder's tabs without a further prompt and
    ''' removes its graphs from CurrentGraphSets. Open tabs for those graphs are detached by name,
    ''' and the list is rebuilt.
    ''' </summary>
    Public Function MenuDeleteAll() As Boolean
        Try
            Dim s As String = "This operation will delete all the Graph Items in the selected Folder.  Do you want to proceed?"
            If ShowMessage(s, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                MenuCloseAll(False)

                Dim GG As CGraphGroup = CType(lst_Current.SelectedNode.Tag, CGraphGroup)
                For Each N As TreeNode In lst_Current.SelectedNode.Nodes
                    CurrentGraphSets.Remove(CType(N.Tag, Graph_Cls))
                    If FormGraphTabber.GraphTabInfos.ContainsKey(CType(N.Tag, Graph_Cls).Name) Then
                        Dim GTI As GraphTabber_Form.GraphTabInfo = FormGraphTabber.GraphTabInfos(CType(N.Tag, Graph_Cls).Name)
                        GTI.Graph.GraphGraphset.Name = ""
                        GTI.Graph.GraphPropertiesChanged(GTI.Graph.GraphGraphset)
                    End If

                Next
                GraphStateLoadList(0)
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Opens each graph of the selected folder in its own tab once MenuCloseAll allows it.
    ''' LastTabText ends as the last child's text, and that tab is activated after the loop.
    ''' </summary>
    Public Sub menuLoadSetsInNewTabs()
        GraphProcessStart(False)

        FORMGraphData.Visible = False
        Dim LastTabText As String
        Try
            Dim Closed As Boolean = MenuCloseAll(True) 'True to closeall, false if user selects no to closing
            If Closed Then
                For Each Nood As TreeNode In lst_Current.SelectedNode.Nodes
                    ' Graphs already shown in a tab are skipped; each of the others gets a new tab
                    ' and is built from a copy of its list item.
                    If FormGraphTabber.GraphTabInfos.Contains(Nood.Text.Trim) Then
                    Else
                        Dim N As DevExpress.XtraBars.Docking2010.Views.BaseDocument = FormGraphTabber.AddNewGraph(Nothing, Nood.Tag, False)

                        FORMGraphData.DataGraphSet = New Graph_Cls(CType(Nood.Tag, Graph_Cls))
                        FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                        FORMGraphData.BuildGraph(Nood.Text)
                        FORMGraph.GraphPropertiesChanged(FORMGraph.GraphGraphset)
                    End If
                    LastTabText = Nood.Text


                Next
            End If
        Catch ex As Exception

        Finally

            GraphProcessEnd(False)
        End Try
        FormGraphTabber.SetTabStyles()
        If LastTabText <> "" Then FormGraphTabber.ActiveTabSet(LastTabText)
        FORMGraphData.Visible = True
    End Sub
    ''' <summary>
    ''' Plots every graph of a multi-scenario folder together. The folder is the selected node or a
    ''' graph item's parent. The folder's saved workbook path, full-path, colour and header settings
    ''' prefill the dialog; on OK, all scenario series are added to one new tab bound to the folder.
    ''' </summary>
    Public Sub menuLoadMultiScenario()
        GraphProcessStart(False)
        Dim GS As Graph_Cls
        Dim GGroup As TreeNode
        If lst_Current.SelectedNode.Level = 0 Then
            GGroup = lst_Current.SelectedNode
        Else
            GGroup = lst_Current.SelectedNode.Parent
        End If
        Dim Series As New List(Of Graph_Cls)
        For Each Nood As TreeNode In GGroup.Nodes
            GS = CType(Nood.Tag, Graph_Cls)
            Series.Add(GS)
        Next

        Dim MScenario As New GraphMultiScenarioPumpVsSys_Form
        MScenario.SeriesList = Series
        MScenario.txtWorkbook.Text = CType(GGroup.Tag, CGraphGroup).ExcelPath
        MScenario.tbShowScenarioFullPath.Checked = CType(GGroup.Tag, CGraphGroup).ShowScenarioFullPath
        MScenario.ShowScenarioFullPath = MScenario.tbShowScenarioFullPath.Checked
        MScenario.tbShowColors.Checked = CType(GGroup.Tag, CGraphGroup).ShowColorChecks
        MScenario.ShowColors = MScenario.tbShowColors.Checked
        MScenario.SortPlotsbyCurveType = MScenario.tbSortPlotsByCurveType.Checked
        ' With no saved workbook, the default is Export.xlsx in the project's folder: a
        ' ProjectPathName of "D:\Models\Plant.dat" gives "D:\Models\Export.xlsx".
        If MScenario.txtWorkbook.Text = "" Then MScenario.txtWorkbook.Text = ProjectPathName.Substring(0, ProjectPathName.LastIndexOf("\")) & "\Export.xlsx"
        MScenario.chkHeaders.Checked = CType(GGroup.Tag, CGraphGroup).ShowHeaders

        If MScenario.ShowDialog(FORMMDI) = Windows.Forms.DialogResult.OK Then
            Dim N As DevExpress.XtraBars.Docking2010.Views.BaseDocument = FormGraphTabber.AddNewGraph(CType(GGroup.Tag, CGraphGroup), Nothing)
            FORMGraph.ErrorMessages.Clear()
            FORMGraphData.Visible = False
            Application.DoEvents()
            Try
                If MScenario.SortPlotsbyCurveType Then
                    Dim SeriesSorted As New SortedDictionary(Of String, Series)
                    Dim Srt As String = ""
                    Dim indx As String = "00000"
                    For Each GS In MScenario.SeriesList
                        For Each SSer As Series In GS.ScenarioData.GetAllSeries(False, True)
                            Srt = ""
                            If SSer.Tag Is Nothing Then
                                Srt = ""
                            Else
                                Srt = SSer.Tag.ToString.Substring(SSer.Tag.ToString.LastIndexOf(" - "))
                            End If
                            If Srt.ToUpper.Contains("SYSTEM") Then
                                Srt = "A " & indx & " " & Srt
                            ElseIf Srt.ToUpper.Contains("COMPOSITE") Then
                                Srt = "B " & indx & " " & Srt
                            ElseIf Srt.ToUpper.Contains("CORRECTED") Then
                                Srt = "C " & indx & " " & Srt
                            ElseIf Srt.ToUpper.Contains("100%") Then
                                Srt = "E " & indx & " " & Srt
                            ElseIf Srt.ToUpper.Contains("MIN") Then
                                Srt = "F " & indx & " " & Srt
                            ElseIf Srt.ToUpper.Contains("CORRECTION") Then
                                Srt = "G " & indx & " " & Srt
                            ElseIf Srt.ToUpper.Contains("POR") Then
                                Srt = "H " & indx & " " & Srt
                            ElseIf Srt.ToUpper.Contains("AOR") Then
                                Srt = "I " & indx & " " & Srt
                            ElseIf Srt.ToUpper.Contains("EFFICIENCY") Then
                                Srt = "J " & indx & " " & Srt
                            Else
                                Srt = "D " & indx & " " & Srt
                            End If

                            SeriesSorted.Add(Srt, SSer)
                            ' The counter makes every key unique and keeps the original order
                            ' within a letter group. It starts at "00000" and continues as
                            ' "000001", "000002" and so on; the first key's trailing space sorts
                            ' before "1".
                            indx = Format(CInt(indx) + 1, "000000")
                        Next
                    Next
                    For Each Sserkey As String In SeriesSorted.Keys
                        FORMGraph.GRA_Data.Series.Add(SeriesSorted(Sserkey))
                        ' Series whose tag contains "Efficiency" are moved onto a secondary Y axis
                        ' created by GraphAxisY2AddSwift.
                        If SeriesSorted(Sserkey).Tag.ToString.Contains("Efficiency") Then CType(FORMGraph.GRA_Data.Series(FORMGraph.GRA_Data.Series.Count - 1).View, SwiftPlotSeriesView).AxisY = FORMGraph.GraphAxisY2AddSwift()
                    Next
                Else
                    For Each GS In MScenario.SeriesList
                        For Each SSer As Series In GS.ScenarioData.GetAllSeries(False, True)
                            FORMGraph.GRA_Data.Series.Add(SSer)
                            If SSer.Tag.ToString.Contains("Efficiency") Then CType(FORMGraph.GRA_Data.Series(FORMGraph.GRA_Data.Series.Count - 1).View, SwiftPlotSeriesView).AxisY = FORMGraph.GraphAxisY2AddSwift()
                        Next
                    Next
                End If


                ' NumSetTitles is 1-based: entry i holds the tag of series i-1, and the array has
                ' two spare slots beyond the series count.
                ReDim NumSetTitles(FORMGraph.GRA_Data.Series.Count + 1)
                For i = 1 To FORMGraph.GRA_Data.Series.Count
                    NumSetTitles(i) = FORMGraph.GRA_Data.Series(i - 1).Tag
                Next

                FORMGraph.GraphAxisX.Title.Text = ""
                FORMGraph.GraphAxisY.Title.Text = ""
                FORMGraph.GraphAxisY2.Title.Text = ""
                If GetAppNumber() = appNumbers.appNumberFathom Or GetAppNumber() = appNumbers.appNumberImpulse Then
                    FORMGraph.GraphHeader.Text = "Pump vs. System - Multi-Scenario"
                ElseIf GetAppNumber() = appNumbers.appNumberArrow Or GetAppNumber() = appNumbers.appNumberXStream Then
                    FORMGraph.GraphHeader.Text = "Compressor/Fan vs. System - Multi-Scenario"
                End If

                ' GS here is whatever the series loop left in it, so the axis titles use the flow
                ' type, pressure type and units of the last graph in SeriesList.
                FORMGraph.GraphAxisX.Title.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(GS.FlowType, 0)) & " (" & GS.XUnits & ")"
                FORMGraph.GraphAxisY.Title.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PressureParameterText(GS.PressureType)) & " (" & GS.YUnits & ")"
                FORMGraph.GraphAxisY2.Title.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Efficiency")) & " (Percent)"
                FORMGraph.GraphExists = True
                FORMGraph.GraphGraphset.Format.SetProperties(CType(GGroup.Tag, CGraphGroup).Format.GetProperties) 'moved to the beginning so that show data labels will know if it needs to match the line.

                FORMGraph.ShowData(True)
                ' The folder format is copied into the graphset before ShowData and applied to the
                ' chart after it, so the data labels and the legend follow the plotted lines.
                CType(GGroup.Tag, CGraphGroup).Format.ApplyProperties(FORMGraph, True)
                FORMGraph.AddPFARecords(True)

            Catch ex As Exception

            Finally
                GraphProcessEnd(False)
            End Try

        Else
            GraphProcessEnd(False)

        End If

        FormGraphTabber.SetTabStyles()
        FORMGraphData.Visible = True
    End Sub
    ''' <summary>
    ''' Loads all graphs of the selected folder stacked in one tab. An empty folder opens a blank
    ''' tiler, and a folder with one graph goes through menuLoadSetsInNewTabs.
    ''' </summary>
    Public Sub menuLoadSetsInSameTab()
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        Dim GRoot As TreeNode = lst_Current.SelectedNode
        If GRoot.Nodes.Count < 2 Then
            If GRoot.Nodes.Count = 0 Then
                'here is where i allow the blank tile to load
                FormGraphTabber.AddNewGraph(Nothing, Nothing)
            Else
                menuLoadSetsInNewTabs()
            End If
            Exit Sub
        End If

        GraphProcessStart(False)

        Dim Closed As Boolean = MenuCloseAll(True)

        If Closed Then
            FORMMDI.displayStatus("Loading Graph...")

            Try
                ' One tab bound to the folder holds every graph. The first child draws into the
                ' tab's own main graph. Each later child gets a new Graph_UC loaded into the same
                ' tiler, and SetGraphForm makes it the current form so that BuildGraph draws into
                ' it.
                Dim DC As BaseDocument = FormGraphTabber.AddNewGraph(CType(GRoot.Tag, CGraphGroup), Nothing)
                Dim First As Boolean = True

                Dim indx As Integer = 1
                Dim Xunits As GraphTiler_UC
                For Each Nood As TreeNode In GRoot.Nodes
                    indx = indx + 1
                    FORMMDI.displayStatus("Generating Graph..." & indx - 1 & " of " & GRoot.Nodes.Count & " - " & Nood.Text)
                    If First = True Then
                        First = False
                    Else

                        Dim NEwGG As New Graph_UC
                        If Xunits Is Nothing Then Xunits = FORMGraph.docGraphTiler
                        NEwGG.docGraphTiler = Xunits

                        NEwGG.docTabMain = DC
                        Xunits.LoadGraph(NEwGG, False)
                        SetGraphForm(NEwGG)
                    End If


                    FORMGraphData.DataGraphSet = New Graph_Cls(CType(Nood.Tag, Graph_Cls))

                    FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                    FORMGraphData.BuildGraph(Nood.Text)
                Next

            Catch ex As Exception

            End Try

            Try
                ' The folder's saved layout is applied after every graph exists. Its failure is
                ' swallowed separately so that it cannot undo the load.
                menuLoadGroupLayout()
            Catch ex As Exception

            End Try

        End If
        FORMMDI.displayStatus("")
        FORMGraphData.Visible = True
        GraphProcessEnd(False)
        Application.DoEvents()
        FORMGraph.docGraphTiler.GraphTilerMainUC1.Graph.FormatStackedGraphs()

    End Sub
    ''' <summary>
    ''' Loads all graphs of the folder into one tab, walking the children from last to first. The
    ''' first graph handled sets the reference x-units. Each later Graph_UC is loaded with True when
    ''' its XUnits match that reference and with False otherwise. Each graph's own format is applied
    ''' after it is built.
    ''' </summary>
    Public Sub menuLoadSetsInSameGraph()
        Dim GRoot As TreeNode = lst_Current.SelectedNode
        If GRoot.Nodes.Count < 2 Then
            If GRoot.Nodes.Count = 0 Then
                'here is where i allow the blank tile to load
                FormGraphTabber.AddNewGraph(Nothing, Nothing)
            Else
                menuLoadSetsInNewTabs()
            End If
            Exit Sub
        End If
        GraphProcessStart(False)

        FORMGraphData.Visible = False
        Dim Closed As Boolean = MenuCloseAll(True)
        Dim XUnits As String

        If Closed Then
            FORMMDI.displayStatus("Loading Graph...")

            Try
                Dim DC As BaseDocument = FormGraphTabber.AddNewGraph(CType(GRoot.Tag, CGraphGroup), Nothing)
                Dim First As Boolean = True

                Dim indx As Integer = 1
                Dim GraphTiler As GraphTiler_UC
                For NodeIndx As Integer = GRoot.Nodes.Count - 1 To 0 Step -1
                    Dim Nood As TreeNode = GRoot.Nodes(NodeIndx)
                    indx = indx + 1
                    FORMMDI.displayStatus("Generating Graph..." & indx - 1 & " of " & GRoot.Nodes.Count & " - " & Nood.Text)
                    If First = True Then
                        First = False
                        XUnits = CType(Nood.Tag, Graph_Cls).XUnits

                    Else

                        Dim NEwGG As New Graph_UC
                        If GraphTiler Is Nothing Then GraphTiler = FORMGraph.docGraphTiler
                        NEwGG.docGraphTiler = GraphTiler

                        NEwGG.docTabMain = DC
                        If CType(Nood.Tag, Graph_Cls).XUnits = XUnits Then
                            GraphTiler.LoadGraph(NEwGG, True)
                        Else
                            GraphTiler.LoadGraph(NEwGG, False)
                        End If
                        SetGraphForm(NEwGG)
                    End If


                    FORMGraphData.DataGraphSet = New Graph_Cls(CType(Nood.Tag, Graph_Cls))

                    FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                    FORMGraphData.BuildGraph(Nood.Text)
                    FORMGraphData.DataGraphSet.Format.ApplyProperties(FORMGraph, True)

                Next
                ' The tiler's main graph is made active once all graphs are loaded.
                GraphTiler.MainGraphActive(GraphTiler.GraphTilerMainUC1.Graph)
            Catch ex As Exception

            End Try

            Try
                Application.DoEvents()
                FORMGraph.docGraphTiler.GraphTilerMainUC1.Graph.FormatStackedGraphs()
                Application.DoEvents()
                FORMGraph.docGraphTiler.GraphTilerMainUC1.Graph.FormatStackedGraphs()
            Catch ex As Exception

            End Try

        End If
        FORMMDI.displayStatus("")
        FORMGraphData.Visible = True
        GraphProcessEnd(False)

    End Sub

    ''' <summary>
    ''' Loads the selected graph into the current tab. A graph in a multi-scenario folder goes
    ''' through LoadGraphData; any other graph is built from a copy with AutoRun on. GraphProcessEnd
    ''' runs in Finally even when nothing is selected past the start.
    ''' </summary>
    Friend Sub menuLoad()
        Try
            If lst_Current.SelectedNode Is Nothing Then Exit Sub
            GraphProcessStart(False)
            If lst_Current.SelectedNode.Level = 1 Then
                If CType(lst_Current.SelectedNode.Parent.Tag, CGraphGroup).MultiScenario Then
                    LoadGraphData(True, False)
                Else
                    Dim nood As TreeNode = lst_Current.SelectedNode
                    FORMGraphData.DataGraphSet = New Graph_Cls(CType(nood.Tag, Graph_Cls))
                    FORMGraphData.AutoRun = True
                    FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                    FORMGraphData.BuildGraph(nood.Text)
                End If
            End If
        Catch ex As Exception

        Finally
            GraphProcessEnd(False)
        End Try

    End Sub
    ''' <summary>
    ''' Same as menuLoad but opens a new tab first, by way of LoadGraphData with NewTab set.
    ''' </summary>
    Friend Sub menuLoadIntoNewTab()
        Try
            GraphProcessStart(False)
            LoadGraphData(True, True)
        Catch ex As Exception

        Finally
            GraphProcessEnd(False)
        End Try
    End Sub
    Friend Sub menuGraphFormat()
    End Sub
    Friend Sub menuFormatEasy()
        FORMGraph.MenuFormatEasy()
    End Sub

    ''' <summary>
    ''' Double-clicking a graph item reloads it. An open tab with changes asks before reloading in
    ''' place. An open tab stacked from a folder is left alone. An open unchanged tab is reloaded in
    ''' place, and a graph with no tab gets a new one. GraphProcessEnd in Finally always runs.
    ''' </summary>
    Private Sub lst_Current_DoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles lst_Current.NodeMouseDoubleClick
        If FormGraphGuide.DeActivating Then Exit Sub 'prevent the events from firing because the guide is being turned off
        FORMMDI.DeactivateHelperForms(True)
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        Try
            If lst_Current.SelectedNode.Level = 1 Then
                If FormGraphTabber.GraphTabInfos.Contains(lst_Current.SelectedNode.Text.Trim) Then
                    If FormGraphTabber.GraphTabInfos(lst_Current.SelectedNode.Text.Trim).Changed Then
                        Dim X As String = "Reloading this Graph will discard your changes.  Do you want to proceed?"
                        If ShowMessage(X, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            GraphProcessStart(False)
                            LoadGraphData(True, False)
                        End If
                    ElseIf FormGraphTabber.GraphTabInfos(lst_Current.SelectedNode.Text.Trim).StackedFromFolder Then

                    Else
                        GraphProcessStart(False)
                        LoadGraphData(True, False)
                    End If
                Else
                    GraphProcessStart(False)
                    LoadGraphData(True, True)
                End If
            Else

            End If
            FORMGraph.CheckChanges()
        Catch ex As Exception

        Finally
            GraphProcessEnd(False)
        End Try
    End Sub
    Private FormCancel As Cancel_Form
    Private prevAutoShowGuide As Boolean
    ''' <summary>
    ''' Locks the main window for a graph operation and must be paired with GraphProcessEnd. Unless
    ''' suppressed, it shows a "Please wait" form held in FormCancel. It also saves and turns off
    ''' AutoShowGraphGuide, disables the MDI controls and both toolbars, and blocks activation of
    ''' six docked windows.
    ''' </summary>
    Public Sub GraphProcessStart(Optional ByVal SuppressCancelForm As Boolean = False)
        If SuppressCancelForm = True Then
        Else
            FormCancel = New Cancel_Form
            FormCancel.Show()

            FormCancel.ShowGenericMessage(AFTAppName, "Please wait...", False)
            FormCancel.BringToFront()

        End If
        Me.Cursor = Cursors.WaitCursor
        ' The guide setting is kept in one field, so Start and End must pair one to one for End to
        ' restore the value seen by the matching Start.
        prevAutoShowGuide = GuideSettings.AutoShowGraphGuide
        GuideSettings.AutoShowGraphGuide = False
        FORMMDIControls.Enabled = False
        AFTBarEnable(FORMMDI.ts_Main, False)
        AFTBarEnable(FORMMDI.tsb_Common, False)
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
    End Sub
    ''' <summary>
    ''' Undoes GraphProcessStart. It re-enables the window, switches menus, makes FORMGraph current,
    ''' refreshes formatting, tab styles, tiler graphs and this list's menus, and closes the wait
    ''' form. Passing the same SuppressCancelForm value as to Start ensures a wait form opened by
    ''' Start is closed. The guide setting is restored last.
    ''' </summary>
    Public Sub GraphProcessEnd(Optional ByVal SuppressCancelForm As Boolean = False, Optional ByVal SuppressActiveGraphChange As Boolean = False)
        Me.Cursor = Cursors.Default
        FORMMDIControls.Enabled = True
        AFTBarEnable(FORMMDI.ts_Main, True)
        AFTBarEnable(FORMMDI.tsb_Common, True)
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        ChangeMenus(4)

        ' Re-pointing the graph child form at FORMGraph and reloading the tiler's graphs happen
        ' before SetCMList, because the menu state reads the active tiler and graphs.
        SetGraphFormChild(FORMGraph)
        FORMGraphFormatting.reInitAll()
        FormGraphTabber.SetTabStyles()
        Application.DoEvents()
        FORMGraph.docGraphTiler.LoadGraphs()
        SetCMList()
        If SuppressCancelForm = True Then
        Else
            If FormCancel Is Nothing Then
            Else
                FormCancel.Close()
            End If

        End If
        If SuppressActiveGraphChange = True Then
        Else
            FormGraphTabber.activeGraphChanged(FORMGraph)
        End If
        GuideSettings.AutoShowGraphGuide = prevAutoShowGuide
    End Sub
    ''' <summary>
    ''' Form load: applies fonts, docks the graph-list toolbar, builds the window icon from a menu
    ''' image, and fills the list with no node selected.
    ''' </summary>
    Private Sub GraphListUC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        AddToolBar(StandaloneBarDockControl1, FORMMenus.tsb_GraphList)
        Dim img As Bitmap = New Bitmap(FORMMenus.tb_GR_FormatDetail.Image)
        Me.Icon = System.Drawing.Icon.FromHandle(img.GetHicon)
        Try

            FORMMDI.GraphList.GraphStateLoadList(-1)
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Returns a name that no existing graph or folder uses, ignoring case, by adding " (1)", "
    ''' (2)" and so on. With prompt set, a dialog asks for the name, and cancelling returns "".
    ''' Without prompt, the suggested name is used directly. MakeMultiScenario reports the dialog
    ''' checkbox.
    ''' </summary>
    Friend Function GetGraphName(ByVal oldname As String, ByVal suggestname As String, ByVal Title As String, Optional ByVal prompt As Boolean = True, Optional ByRef MakeMultiScenario As Boolean = False) As String
        Dim Valid As Boolean
        Dim messbar As String = ""
        Dim F As New General_Textbox_Form
        Dim Fdr As DialogResult
        Dim Suffix As String = ""

        ' The taken names are every graph name plus every folder key, with the "" folder
        ' represented by its DisplayName, all upper-cased by ToUpperAFT.
        Dim gdicN As New List(Of String)
        For Each GS As Graph_Cls In CurrentGraphSets
            gdicN.Add(ToUpperAFT(GS.Name))
        Next
        For Each strkey As String In CurrentGraphGroups.Keys
            If strkey = "" Then
                gdicN.Add(ToUpperAFT(CurrentGraphGroups(strkey).DisplayName))
            Else
                gdicN.Add(ToUpperAFT(strkey))
            End If
        Next
        If prompt Then
            With F
                .Text = Title
                .LBL_Header.Text = Title & " Name:"
                .TXT_Name.Text = suggestname
                ' The multi-scenario checkbox is shown only for the "New Folder" title and
                ' application numbers 1 and 6. Its caption and the dialog width vary, and the OK
                ' and Cancel buttons are re-centred around the panel's middle.
                If Title = "New Folder" Then
                    Select Case GetAppNumber()
                        Case 1, 6
                            .chkOption.Visible = True
                            If EnableMisaVoFeatures Then
                                .chkOption.Text = "Make Multi-Scenario Graph Folder"
                            Else
                                If GetAppNumber() = appNumbers.appNumberFathom Then
                                    .chkOption.Text = "Make Multi-Scenario Pump vs. System Folder"
                                    .Width = 300
                                Else
                                    .chkOption.Text = "Make Multi-Scenario Compressor/Fan vs. System Folder"
                                    .Width = 350
                                End If

                            End If
                            .BTN_Cancel.Left = CInt(.pnlOK.Width / 2 + 8)
                            .BTN_OK.Left = CInt(.pnlOK.Width / 2 - .BTN_OK.Width - 8)
                        Case Else

                    End Select
                End If
                Fdr = .ShowDialog()
                ' MakeMultiScenario is read before the result check, so it reflects the checkbox
                ' even when the dialog is cancelled.
                MakeMultiScenario = .chkOption.Checked
                If Fdr <> Windows.Forms.DialogResult.OK Then Return ""
                GetGraphName = .TXT_Name.Text.Trim
            End With
            F.Close()
        Else
            GetGraphName = suggestname
        End If
        ' An empty name, or one equal to oldname ignoring case, is returned as is without the
        ' uniqueness loop; callers compare it with the old name themselves.
        If GetGraphName.Trim = "" Or ToUpperAFT(GetGraphName).Trim = ToUpperAFT(oldname).Trim Then
            Exit Function
        End If

        Dim LastItem As String = ""
        Dim i As Integer = 0
        Dim TargetName As String = ""
        GetGraphName = GetGraphName.Replace(vbCrLf, " ")
        Dim RetString As String = GetGraphName
        ' Line breaks have already become spaces. If "Flow" and "Flow (1)" are both taken, the
        ' first pass fails, the second tries "Flow (1)" and fails, and the third returns "Flow
        ' (2)".
        Do Until Valid
            TargetName = RetString & Suffix
            Valid = True
            If gdicN.Contains(ToUpperAFT(TargetName)) Then
                Valid = False
                i = i + 1
                Suffix = " (" & i.ToString & ")"
            End If

        Loop

        Return TargetName
    End Function

    ''' <summary>
    ''' Loads the selected graph item, opening a new tab bound to it first when NewTab is set. The
    ''' selection must be a graph item, since its parent folder is read at once.
    ''' </summary>
    Public Sub LoadGraphData(ByVal AutoRun As Boolean, ByVal NewTab As Boolean)
        Dim Nood As TreeNode
        Dim DC As BaseDocument
        If NewTab = True Then
            DC = FormGraphTabber.AddNewGraph(Nothing, CType(lst_Current.SelectedNode.Tag, Graph_Cls))
        End If
        Nood = lst_Current.SelectedNode
        ' In a multi-scenario folder, only this graph's scenario series are plotted directly onto
        ' the cleared FORMGraph, with any efficiency series placed on a secondary Y axis. Axis
        ' titles come from this graph's flow and pressure types and units.
        If CType(Nood.Parent.Tag, CGraphGroup).MultiScenario = True Then
            Dim GS As Graph_Cls = CType(lst_Current.SelectedNode.Tag, Graph_Cls)
            Dim ChdNode As TreeNode = Nood.Parent
            Dim Series As New List(Of Graph_Cls)
            Series.Add(GS)
            FORMGraph.ErrorMessages.Clear()
            Application.DoEvents()

            FORMGraph.clear(False)
            Try
                For Each GS In Series
                    For Each SSer As Series In GS.ScenarioData.GetAllSeries(True, False)
                        FORMGraph.GRA_Data.Series.Add(SSer)

                        If SSer.Tag.ToString.Contains("Efficiency") Then CType(FORMGraph.GRA_Data.Series(FORMGraph.GRA_Data.Series.Count - 1).View, SwiftPlotSeriesView).AxisY = FORMGraph.GraphAxisY2AddSwift
                    Next
                Next

                ReDim NumSetTitles(FORMGraph.GRA_Data.Series.Count + 1)
                For i = 1 To FORMGraph.GRA_Data.Series.Count
                    NumSetTitles(i) = FORMGraph.GRA_Data.Series(i - 1).Tag
                Next

                FORMGraph.GraphAxisX.Title.Text = ""
                FORMGraph.GraphAxisY.Title.Text = ""
                FORMGraph.GraphAxisY2.Title.Text = ""
                FORMGraph.GraphHeader.Text = "Pump vs. System - Multi-Scenario"
                FORMGraph.GraphAxisX.Title.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(GS.FlowType, 0)) & " (" & GS.XUnits & ")"
                FORMGraph.GraphAxisY.Title.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PressureParameterText(GS.PressureType)) & " (" & GS.YUnits & ")"


                FORMGraph.GraphExists = True
                ' The folder format goes in before ShowData. The graph's own format then replaces
                ' it and is applied after plotting, so the legend and data labels match the drawn
                ' lines.
                FORMGraph.GraphGraphset.Format.SetProperties(CType(ChdNode.Tag, CGraphGroup).Format.GetProperties) 'moved to the beginning so that show data labels will know if it needs to match the line.
                FORMGraph.ShowData(True)
                FORMGraph.GraphGraphset.Format.SetProperties(CType(Nood.Tag, Graph_Cls).Format.GetProperties)
                CType(Nood.Tag, Graph_Cls).Format.ApplyProperties(FORMGraph, True) 'moved after plot and show data so that legend and show data lables will match the line.
                FORMGraph.AddPFARecords(True)
            Catch ex As Exception

            Finally
            End Try
        Else
            ' Other graphs are built from a copy of the list item, and only when AutoRun is set;
            ' otherwise DataGraphSet is only prepared.
            FORMGraphData.DataGraphSet = New Graph_Cls(CType(Nood.Tag, Graph_Cls))
            FORMGraphData.AutoRun = AutoRun
            If AutoRun Then
                FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                FORMGraphData.BuildGraph(Nood.Text)
                FORMGraphFormatting.reInit()
            End If


        End If

    End Sub

    ''' <summary>
    ''' Toggles the data panel of FORMGraph. The button's pressed state, the panel, the splitter and
    ''' the data list all follow the new Checked value before the point data is refreshed.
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
    ''' The list is enabled only while output exists (IsThereOutput not 0). Hiding the pane hands
    ''' activation back to the main MDI form.
    ''' </summary>
    Private Sub GraphListUC_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If OutputData.IsThereOutput <> 0 Then
            Me.Enabled = True
        Else
            Me.Enabled = False
        End If
        Try
            If Me.Visible Then
            Else
                FORMMDI.Activate()
            End If
        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' A right-click selects the node under the pointer, refreshes the menus and opens the
    ''' graph-list popup at the cursor; it does nothing when no node is hit. A left-click on the
    ''' node that is already selected calls the selection handler directly, so its tab is
    ''' re-activated and the menus refreshed.
    ''' </summary>
    Private Sub lst_Current_MouseDown(sender As Object, e As MouseEventArgs) Handles lst_Current.MouseDown
        Me.Focus()
        If e.Button = MouseButtons.Right Then
            If lst_Current.SelectedNode Is lst_Current.GetNodeAt(Me.PointToScreen(Me.PointToClient(e.Location))) Then
            Else
                lst_Current.SelectedNode = lst_Current.GetNodeAt(Me.PointToScreen(Me.PointToClient(e.Location)))
            End If

            If lst_Current.SelectedNode Is Nothing Then
                Exit Sub
            End If
            Me.SetCMList()

            FORMMenus.ts_GraphListsi.ShowPopup(System.Windows.Forms.Cursor.Position)
        Else
            If lst_Current.SelectedNode Is lst_Current.GetNodeAt(Me.PointToScreen(Me.PointToClient(e.Location))) Then lst_Current_selectednodeChanged(Nothing, Nothing)
        End If
    End Sub
    Private Sub lst_Current_BeforeCollapse(sender As Object, e As TreeViewCancelEventArgs) Handles lst_Current.BeforeCollapse

    End Sub
    Private Sub lst_Current_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles lst_Current.BeforeExpand

    End Sub
    ''' <summary>
    ''' Only graph items (level 1) can be dragged, and only as a move.
    ''' </summary>
    Private Sub lst_current_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles lst_Current.ItemDrag
        If TypeOf (e.Item) Is TreeNode Then
            If CType(e.Item, TreeNode).Level = 1 Then DoDragDrop(e.Item, DragDropEffects.Move)
        End If
    End Sub

    ''' <summary>
    ''' Completes a drop of a graph item. The target is the SelectedNode that DragOver set under the
    ''' pointer, and a target with the same text as the dragged node is ignored.
    ''' </summary>
    Private Sub lst_current_DragDrop(sender As Object, e As DragEventArgs) Handles lst_Current.DragDrop
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then

            ' Get the TreeNode being dragged...
            Dim nodeToMove As TreeNode =
                CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

            Dim nodeTarget As TreeNode = lst_Current.SelectedNode

            ' Don't drop on self
            If nodeTarget Is Nothing Then Exit Sub
            If nodeTarget.Text = nodeToMove.Text Then Exit Sub

            ' A graph from an ordinary folder dropped on a multi-scenario folder, or on one of its
            ' items, is duplicated there through menuDupe, with its unit checks, and stays in its
            ' own folder.
            If nodeTarget.Level = 0 Then
                If CType(nodeTarget.Tag, CGraphGroup).MultiScenario Then
                    If CType(nodeToMove.Parent.Tag, CGraphGroup).MultiScenario Then
                    Else
                        lst_Current.SelectedNode = nodeToMove
                        menuDupe(nodeTarget)
                        Return
                    End If
                End If
            Else
                If CType(nodeTarget.Parent.Tag, CGraphGroup).MultiScenario Then
                    If CType(nodeToMove.Parent.Tag, CGraphGroup).MultiScenario Then
                    Else
                        lst_Current.SelectedNode = nodeToMove
                        menuDupe(nodeTarget)
                        Return
                    End If
                End If
            End If

            ' Remove from current location
            nodeToMove.Remove()

            If nodeTarget Is Nothing Then
                lst_Current.Nodes.Add(nodeToMove)
            Else
                ' Otherwise the node is moved. A folder target receives it at the top; a graph
                ' target gets it just after itself in the same folder. Renumbering and the rebuild
                ' then store the new Group and Index values.
                If nodeTarget.Level = 0 Then
                    nodeTarget.Nodes.Insert(0, nodeToMove)
                Else
                    nodeTarget.Parent.Nodes.Insert(nodeTarget.Index + 1, nodeToMove)
                End If

            End If
            nodeToMove.EnsureVisible()
            SetGroupsAndIndexes()
            GraphStateLoadList(nodeToMove.Text)

        End If
    End Sub

    ''' <summary>
    ''' Sets the drag effect as the pointer moves. A drop is refused when MultiScenarioAllowDrop
    ''' says no or when the target is the dragged node or one of its descendants. The node under the
    ''' pointer is selected, which is how DragDrop learns the target.
    ''' </summary>
    Private Sub lst_current_DragOver(sender As Object, e As DragEventArgs) Handles lst_Current.DragOver
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then

            ' Make sure they aren't trying to move a group into a group
            Dim pt As Point = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            Dim ndest As TreeNode = lst_Current.GetNodeAt(pt)
            Dim nSrc As TreeNode =
                CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

            If MultiScenarioAllowDrop(nSrc, ndest) Then
            Else
                e.Effect = DragDropEffects.None
                Return
            End If

            If lst_Current Is ndest Then
            Else
                lst_Current.SelectedNode = ndest

                ' Walks from the target up through its parents; meeting the dragged node on the
                ' way refuses the drop.
                Do Until ndest Is Nothing
                    If ndest Is nSrc Then
                        e.Effect = DragDropEffects.None
                        Return
                    End If

                    ndest = ndest.Parent
                Loop

            End If
            e.Effect = DragDropEffects.Move
        End If
    End Sub
    ''' <summary>
    ''' Decides whether a drag may land on a target. Missing nodes are refused, and folders are
    ''' always allowed. A graph from a multi-scenario folder may land only in a multi-scenario
    ''' folder. A graph from an ordinary folder may land only in an ordinary folder, unless its
    ''' GraphType is the pump-system-curve value and it is open in a tab.
    ''' </summary>
    Function MultiScenarioAllowDrop(dragnode As TreeNode, targetNode As TreeNode) As Boolean
        If dragnode Is Nothing Or targetNode Is Nothing Then Return False

        Dim targetNodeMultiScenario As Boolean
        If targetNode.Level = 0 Then
            targetNodeMultiScenario = CType(targetNode.Tag, CGraphGroup).MultiScenario
        Else
            targetNodeMultiScenario = CType(targetNode.Parent.Tag, CGraphGroup).MultiScenario
        End If
        Dim dragNodeMuliScenario As Boolean
        If dragnode.Level = 0 Then
            Return True
        End If
        dragNodeMuliScenario = CType(dragnode.Parent.Tag, CGraphGroup).MultiScenario
        ' A matching ordinary graph is treated as multi-scenario, so it passes the final test
        ' against a multi-scenario target.
        If dragNodeMuliScenario Then

        ElseIf targetNodeMultiScenario Then
            If CType(dragnode.Tag, Graph_Cls).GraphType = GraphData_Form.formusageEnum.formusagePumpSystemCurve Then
                If FormGraphTabber.GraphTabInfos.Contains(dragnode.Text.Trim) Then
                    dragNodeMuliScenario = True
                End If
            End If
        End If


        If dragNodeMuliScenario Then
            If targetNodeMultiScenario Then Return True
            Return False
        Else
            If targetNodeMultiScenario Then Return False
            Return True
        End If

    End Function

    ''' <summary>
    ''' When a drag first enters the tree, the effect is Move only over a graph item and None
    ''' elsewhere; DragOver recomputes it as the pointer moves.
    ''' </summary>
    Private Sub lst_current_DragEnter(sender As Object, e As DragEventArgs) Handles lst_Current.DragEnter
        'Enable for dropping on data pane
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            Dim pt As Point = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            Dim nDest As TreeNode = lst_Current.GetNodeAt(pt)
            If nDest Is Nothing Then
                e.Effect = DragDropEffects.None
            ElseIf (nDest.Level = 1) Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    ''' <summary>
    ''' Paints each node itself. The image index of a graph item is its GraphType plus an offset for
    ''' changed, loaded or unloaded state, plus GraphIconsMultiScenario when it has more than one
    ''' scenario. A GraphType of 2, open and unchanged, with one scenario gives 2 +
    ''' GraphIconsloaded. Indexes are assigned only when they differ.
    ''' </summary>
    Private Sub lst_Current_DrawNode(sender As Object, e As DrawTreeNodeEventArgs) Handles lst_Current.DrawNode
        Dim Nood As TreeNode = e.Node
        Dim bkColor As Color = Color.White
        Dim txtColor As Color = Color.Black
        Dim txtColorselected As Color = Color.White
        Dim highlight As Boolean
        Dim FolderIcon As Integer
        Dim scenName As String = ""
        If Nood Is lst_Current.SelectedNode Then
            highlight = True
        End If

        If Nood.Level = 1 Then
            scenName = CType(Nood.Tag, Graph_Cls).ScenarioData.ScenarioName
            Nood.ToolTipText = CType(Nood.Tag, Graph_Cls).ScenarioData.ScenarioFullPath
            If CType(Nood.Tag, Graph_Cls).Scenarios.Count > 1 Then
                FolderIcon = GraphIconsMultiScenario
            Else
                FolderIcon = 0
            End If
            ' The scenario name is shown after the node text, and in brackets, only for items
            ' inside a multi-scenario folder. The tooltip always carries the scenario's full path.
            If CType(Nood.Parent.Tag, CGraphGroup).MultiScenario Then
            Else
                scenName = ""
            End If
            ' An open graph's active tab is marked with the edit or plain highlight colour. A
            ' graph with no tab uses DarkGray when selected, or Gainsboro when the current graph
            ' is unsaved and the tree lacks focus.
            If FormGraphTabber.GraphTabInfos.Contains(Nood.Text.Trim) Then
                If FormGraphTabber.GraphTabInfos(Nood.Text.Trim).Changed Then
                    If Not Nood.ImageIndex = CType(Nood.Tag, Graph_Cls).GraphType + GraphIconsChanged + FolderIcon Then Nood.ImageIndex = CType(Nood.Tag, Graph_Cls).GraphType + GraphIconsChanged + FolderIcon
                    If Not Nood.SelectedImageIndex = CType(Nood.Tag, Graph_Cls).GraphType + GraphIconsChanged + FolderIcon Then Nood.SelectedImageIndex = CType(Nood.Tag, Graph_Cls).GraphType + GraphIconsChanged + FolderIcon
                Else
                    If Not Nood.ImageIndex = CType(Nood.Tag, Graph_Cls).GraphType + GraphIconsloaded + FolderIcon Then Nood.ImageIndex = CType(Nood.Tag, Graph_Cls).GraphType + GraphIconsloaded + FolderIcon
                    If Not Nood.SelectedImageIndex = CType(Nood.Tag, Graph_Cls).GraphType + GraphIconsloaded + FolderIcon Then Nood.SelectedImageIndex = CType(Nood.Tag, Graph_Cls).GraphType + GraphIconsloaded + FolderIcon
                End If
                If FormGraphTabber.GraphTabInfos(Nood.Text.Trim).Active Then
                    If FormGraphTabber.GraphTabInfos(Nood.Text.Trim).Changed Then
                        bkColor = GraphHighlightcolorEdit
                        txtColor = Color.White
                    Else
                        bkColor = GraphHighlightcolor
                        txtColor = Color.White
                    End If
                Else
                    If highlight And lst_Current.Focused Then
                        bkColor = GraphHighlightcolor
                        txtColor = Color.White
                    Else
                        bkColor = Color.White
                        txtColor = Color.Black
                    End If
                End If
            Else
                If Not Nood.ImageIndex = CType(Nood.Tag, Graph_Cls).GraphType + GraphIconsUnloaded + FolderIcon Then Nood.ImageIndex = CType(Nood.Tag, Graph_Cls).GraphType + GraphIconsUnloaded + FolderIcon
                If Not Nood.SelectedImageIndex = CType(Nood.Tag, Graph_Cls).GraphType + GraphIconsUnloaded + FolderIcon Then Nood.SelectedImageIndex = CType(Nood.Tag, Graph_Cls).GraphType + GraphIconsUnloaded + FolderIcon
                If highlight Then
                    If FORMGraph.GraphGraphset.Name = "" And Not lst_Current.Focused Then
                        bkColor = Color.Gainsboro
                        txtColor = Color.Black
                    Else
                        bkColor = Color.DarkGray
                        txtColor = Color.White
                    End If
                Else
                    bkColor = Color.White
                    txtColor = Color.Black
                End If
            End If

        Else
            If Nood.Tag Is Nothing Then
            Else
                ' Folder images add the changed offset for multi-scenario folders and the loaded
                ' offset for others.
                If CType(Nood.Tag, CGraphGroup).MultiScenario Then
                    If Not Nood.ImageIndex = 11 + GraphIconsChanged Then Nood.ImageIndex = 11 + GraphIconsChanged
                    If Not Nood.SelectedImageIndex = 11 + GraphIconsChanged Then Nood.SelectedImageIndex = 11 + GraphIconsChanged
                Else
                    If Not Nood.ImageIndex = 11 + GraphIconsloaded Then Nood.ImageIndex = 11 + GraphIconsloaded
                    If Not Nood.SelectedImageIndex = 11 + GraphIconsloaded Then Nood.SelectedImageIndex = 11 + GraphIconsloaded
                End If
            End If
            If highlight Then
                bkColor = Color.DarkGray
                txtColor = Color.White
            Else
                bkColor = Color.White
                txtColor = Color.Black
            End If
        End If
        ' The scenario suffix is Firebrick on black text and MistyRose on white text.
        If txtColor.Equals(Color.Black) Then txtColorselected = Color.Firebrick Else txtColorselected = Color.MistyRose
        If scenName <> "" Then scenName = " (" & scenName & ")"
        Dim Sizer As SizeF = e.Graphics.MeasureString(e.Node.Text + scenName, lst_Current.Font)
        Dim SizerName As SizeF = e.Graphics.MeasureString(e.Node.Text, lst_Current.Font)
        ' Highlighted nodes get a white fill and a 2-pixel border in the highlight colour that
        ' reaches 19 pixels left so it also surrounds the icon. Other nodes are filled with their
        ' background colour. In both cases the fill width covers the text and the scenario suffix.
        If bkColor.Equals(GraphHighlightcolor) Or bkColor.Equals(GraphHighlightcolorEdit) Or bkColor.Equals(Color.Green) Then
            e.Graphics.FillRectangle(New SolidBrush(Color.White), e.Node.Bounds.Left, e.Node.Bounds.Top, Sizer.Width, e.Bounds.Height)
            Dim PenCol As New Pen(bkColor, 2)
            e.Graphics.DrawRectangle(PenCol, e.Node.Bounds.Left - 19, e.Node.Bounds.Top + 1, Sizer.Width + 19, e.Bounds.Height - 2)
            e.Graphics.DrawString(e.Node.Text, lst_Current.Font, New SolidBrush(Color.Black), e.Node.Bounds.Left, e.Node.Bounds.Top + 2)
            If scenName <> "" Then e.Graphics.DrawString(scenName, lst_Current.Font, New SolidBrush(Color.Firebrick), e.Node.Bounds.Left + SizerName.Width, e.Node.Bounds.Top + 2)
        Else
            e.Graphics.FillRectangle(New SolidBrush(bkColor), e.Node.Bounds.Left, e.Node.Bounds.Top, Sizer.Width, e.Bounds.Height)
            e.Graphics.DrawString(e.Node.Text, lst_Current.Font, New SolidBrush(txtColor), e.Node.Bounds.Left, e.Node.Bounds.Top + 2)
            If scenName <> "" Then e.Graphics.DrawString(scenName, lst_Current.Font, New SolidBrush(txtColorselected), e.Node.Bounds.Left + SizerName.Width, e.Node.Bounds.Top + 2)
        End If
    End Sub

    ''' <summary>
    ''' Builds a graph from the workspace selection. The clicked item's UserData chooses the kind of
    ''' graph, its ImageIndex chooses the parameter, and the selected pipe or junction numbers form
    ''' List1. The graph is built in a new tab. A progress form is shown throughout, and the guide
    ''' setting is suspended and then restored.
    ''' </summary>
    Friend Sub CreateGraphFromWorkspace(o As Object, e As ItemClickEventArgs)
        Dim GuideSetting As Boolean = GuideSettings.AutoShowGraphGuide
        GuideSettings.AutoShowGraphGuide = False
        Dim gs As New Graph_Cls

        Dim timername As String = ""
        Dim prg1 As New Cancel_Form

        prg1.TopMost = True
        prg1.Show()
        prg1.ShowGenericMessage(AFTAppName, "Generating Graph from Workspace...", False)
        prg1.Refresh()
        Dim descrp As String = ""

        Try
            ' UserData values below 100000 are graph-kind values. Exactly 100000 means a transient
            ' pipe graph of the XTS kind. Any other value is a junction type offset by 110000, so
            ' 110000 + k selects junction type k.
            If CType(e.Item, AFTBarItem).UserData < 100000 Then
                Select Case CType(CType(e.Item, AFTBarItem).UserData, GraphData_Form.formusageEnum)
                    Case GraphData_Form.formusageEnum.formusageGraphProfile
                        gs.GraphType = GraphData_Form.formusageEnum.formusageGraphProfile
                        gs.Parameters.Add(e.Item.ImageIndex)
                        Dim graphParams As New GraphMultiParms
                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                            descrp = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_TRANS_INFO, PipeTransOutputParams(e.Item.ImageIndex).OutputCtrlName)
                            graphParams.Y1 = e.Item.ImageIndex
                            graphParams.Y1DesignAlerts = False
                            graphParams.Y1Maximum = True
                            graphParams.Y1Minimum = True
                            ' For a transient profile whose description contains "VAPOR", the
                            ' minimum curve is turned off and only the maximum is drawn.
                            If ToUpperAFT(descrp).Contains("VAPOR") Then graphParams.Y1Minimum = False
                            graphParams.Y1Show = True
                            graphParams.Y1SteadyState = False

                            graphParams.Y1Units = ParameterData.PreferredUnits(PipeTransOutputParams(e.Item.ImageIndex).UnitType)
                            gs.Multiparams.Add(graphParams)
                            gs.XUnits = ParameterData.PreferredUnits(0)
                        Else

                            descrp = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PipeProfileParameters(e.Item.ImageIndex).Description)

                            graphParams.Y1 = e.Item.ImageIndex
                            graphParams.Y1DesignAlerts = False
                            graphParams.Y1Maximum = False
                            graphParams.Y1Minimum = False
                            graphParams.Y1Show = True
                            graphParams.Y1SteadyState = True
                            Dim tmpInt As Integer = PipeOutputParams(PipeProfileParameters(e.Item.ImageIndex).InletPipeOutputType).UnitType
                            If tmpInt >= 0 Then
                                graphParams.Y1Units = ParameterData.PreferredUnits(tmpInt)
                            End If

                            gs.Multiparams.Add(graphParams)
                            gs.XUnits = ParameterData.PreferredUnits(0)

                        End If

                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                            descrp = "Profile - Max/Min - " & descrp
                        Else
                            descrp = "Profile - " & descrp
                        End If

                        ' Pipe number 0 is skipped here, as in the other selection loops.
                        For Each Pipe As Integer In SelectedWSPipeInletTags
                            If Pipe = 0 Then Continue For
                            gs.List1.Add(Pipe)
                        Next

                        gs.ShowMaxMin = 1
                        gs.ShowAnimationUsing = 0

                    Case GraphData_Form.formusageEnum.formusageTransientWHPipeData
                        gs.GraphType = GraphData_Form.formusageEnum.formusageTransientWHPipeData
                        gs.Parameters.Add(e.Item.ImageIndex)
                        Dim graphParams As New GraphMultiParms
                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                            descrp = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_TRANS_INFO, PipeTransOutputParams(e.Item.ImageIndex).OutputCtrlName)
                            graphParams.Y1 = e.Item.ImageIndex
                            graphParams.Y1DesignAlerts = False
                            graphParams.Y1Maximum = True
                            graphParams.Y1Minimum = True
                            graphParams.Y1Show = True
                            graphParams.Y1SteadyState = False
                            If PipeTransOutputParams(e.Item.ImageIndex).UnitType > -1 Then
                                graphParams.Y1Units = ParameterData.PreferredUnits(PipeTransOutputParams(e.Item.ImageIndex).UnitType)
                            End If


                            gs.Multiparams.Add(graphParams)
                            gs.XUnits = ParameterData.PreferredUnits(24)
                        Else
                            descrp = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PipeProfileParameters(e.Item.ImageIndex).Description)
                        End If
                        descrp = "Transient Pipe - " & descrp
                        ' Pipe ends are sorted by a zero-padded number plus A for inlet and B for
                        ' outlet. Inlets 5 and 12 with outlet 5 give keys "000005A", "000005B" and
                        ' "000012A", so List1 becomes "pi000005", "pe000005", "pi000012". A
                        ' caption with "AND" or "INLET" adds inlets, and one with "AND" or
                        ' "OUTLET" adds outlets.
                        Dim PipdicN As New SortedDictionary(Of String, String)
                        If e.Item.Caption.ToUpper.Contains("AND") Or e.Item.Caption.ToUpper.Contains("INLET") Then
                            For Each kvpPi As Integer In SelectedWSPipeInletTags
                                If kvpPi = 0 Then Continue For
                                PipdicN.Add(Format(kvpPi, "000000") & "A", "pi" & Format(kvpPi, "000000"))
                            Next
                        End If
                        If e.Item.Caption.ToUpper.Contains("AND") Or e.Item.Caption.ToUpper.Contains("OUTLET") Then
                            For Each KVPe As Integer In SelectedWSPipeOutletTags
                                If KVPe = 0 Then Continue For
                                PipdicN.Add(Format(KVPe, "000000") & "B", "pe" & Format(KVPe, "000000"))
                            Next
                        End If

                        ' A caption naming neither inlet nor outlet adds both ends of every
                        ' selected pipe.
                        If Not e.Item.Caption.ToUpper.Contains("INLET") And Not e.Item.Caption.ToUpper.Contains("OUTLET") Then
                            For Each KVPi As Integer In SelectedWSPipeInletTags
                                If KVPi = 0 Then Continue For
                                PipdicN.Add(Format(KVPi, "000000") & "A", "pi" & Format(KVPi, "000000"))
                            Next
                            For Each KVPe As Integer In SelectedWSPipeOutletTags
                                If KVPe = 0 Then Continue For
                                PipdicN.Add(Format(KVPe, "000000") & "B", "pe" & Format(KVPe, "000000"))
                            Next
                        End If

                        For Each Pip As String In PipdicN.Values
                            gs.List1.Add(Pip)
                        Next

                    Case GraphData_Form.formusageEnum.formusageTransientWHJctData
                        gs.GraphType = GraphData_Form.formusageEnum.formusageTransientWHJctData
                        gs.Parameters.Add(e.Item.ImageIndex)
                        descrp = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TRANS_INFO, JctTransGraphOutputParams(e.Item.ImageIndex).OutputCtrlName)
                        descrp = "Transient Junction - " & descrp
                        Dim graphParams As New GraphMultiParms
                        graphParams.Y1 = e.Item.ImageIndex
                        graphParams.Y1DesignAlerts = False
                        graphParams.Y1Maximum = True
                        graphParams.Y1Minimum = True
                        graphParams.Y1Show = True
                        graphParams.Y1SteadyState = False
                        ' When the unit lookup fails, the Y units and their display text are left
                        ' empty instead of aborting the graph.
                        Try
                            graphParams.Y1Units = ParameterData.PreferredUnits(JctTransGraphOutputParams(e.Item.ImageIndex).UnitType)
                        Catch ex As Exception
                            graphParams.Y1Units = ""
                            graphParams.Y1UnitsDisplay = ""
                        End Try

                        gs.Multiparams.Add(graphParams)
                        gs.XUnits = ParameterData.PreferredUnits(24)


                        For Each Jnct As Integer In SelectedWSJunctionTags
                            If Jnct = 0 Then Continue For
                            gs.List1.Add(Jnct)
                        Next

                End Select

            Else
                FORMGraphData.LoadTransientTypes()
                Dim HasXTS As Boolean = True

                If HasXTS = (CType(e.Item, AFTBarButtonItem).UserData = 100000) Then
                    gs.GraphType = GraphData_Form.formusageEnum.formusageTransientXTSData
                    gs.Parameters.Add(e.Item.ImageIndex)
                    FORMGraphData.cmb_XTSTypes.AFTListSetSelectedItem("Pipes", True)
                    gs.PathType = FORMGraphData.cmb_XTSTypes.AFTListSelectedValue
                    Dim graphParams As New GraphMultiParms
                    descrp = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_TRANS_INFO, PipeTransOutputParams(e.Item.ImageIndex).OutputCtrlName)
                    graphParams.Y1 = e.Item.ImageIndex
                    graphParams.Y1DesignAlerts = False
                    graphParams.Y1Maximum = True
                    graphParams.Y1Minimum = True
                    graphParams.Y1Show = True
                    graphParams.Y1SteadyState = False
                    graphParams.Y1Units = ParameterData.PreferredUnits(PipeTransOutputParams(e.Item.ImageIndex).UnitType)
                    gs.Multiparams.Add(graphParams)
                    gs.XUnits = ParameterData.PreferredUnits(24)

                    descrp = "Transient Pipe - " & descrp

                    For Each Pipe As Integer In SelectedWSPipeInletTags
                        If Pipe = 0 Then Continue For
                        gs.List1.Add(Pipe)
                    Next

                    gs.ShowMaxMin = 1
                    gs.ShowAnimationUsing = 0
                Else
                    ' Junction graphs choose their output parameter group and the XTS type entry
                    ' from the junction type. Pumps, heat exchangers and tanks share the pump
                    ' transient group, and all valve kinds share the valve group.
                    Dim Jct As JunctionTypeEnum = CType(CType(e.Item, AFTBarButtonItem).UserData - 110000, JunctionTypeEnum)

                    gs.GraphType = GraphData_Form.formusageEnum.formusageTransientXTSData
                    gs.Parameters.Add(e.Item.ImageIndex)
                    Dim graphParams As New GraphMultiParms
                    Dim paramgroup As OutputParameter()
                    Select Case Jct
                        Case JunctionTypeEnum.PUMP
                            paramgroup = GetOutputParamGroupFromGroupNumber(OutputParamGroupEnum.paramGroupPmpTransient)
                            If GetAppNumber() = appNumbers.appNumberFathom Then
                                FORMGraphData.cmb_XTSTypes.AFTListSetSelectedItem("Pumps", True)
                            Else
                                FORMGraphData.cmb_XTSTypes.AFTListSetSelectedItem("Compressors/Fans", True)
                            End If
                        Case JunctionTypeEnum.VALVE, JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.AIR_VALVE, JunctionTypeEnum.THREE_WAY_VALVE
                            paramgroup = GetOutputParamGroupFromGroupNumber(OutputParamGroupEnum.paramGroupValveTransient)
                            FORMGraphData.cmb_XTSTypes.AFTListSetSelectedItem("Valves", True)
                        Case JunctionTypeEnum.HEAT_EXCH
                            paramgroup = GetOutputParamGroupFromGroupNumber(OutputParamGroupEnum.paramGroupPmpTransient)
                            FORMGraphData.cmb_XTSTypes.AFTListSetSelectedItem("Heat Exchangers", True)
                        Case JunctionTypeEnum.TANK
                            paramgroup = GetOutputParamGroupFromGroupNumber(OutputParamGroupEnum.paramGroupPmpTransient)
                            If GetAppNumber() = appNumbers.appNumberFathom Then
                                FORMGraphData.cmb_XTSTypes.AFTListSetSelectedItem("Reservoir", True)
                            Else
                                FORMGraphData.cmb_XTSTypes.AFTListSetSelectedItem("Tanks", True)
                            End If
                        Case Else
                            paramgroup = GetOutputParamGroupFromGroupNumber(OutputParamGroupEnum.paramGroupJctTransient)
                            FORMGraphData.cmb_XTSTypes.AFTListSetSelectedItem("Junctions (General)", True)
                    End Select
                    gs.PathType = FORMGraphData.cmb_XTSTypes.AFTListSelectedValue

                    descrp = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TRANS_INFO, paramgroup(e.Item.ImageIndex).OutputCtrlName)

                    graphParams.Y1 = e.Item.ImageIndex
                    graphParams.Y1DesignAlerts = False
                    graphParams.Y1Maximum = True
                    graphParams.Y1Minimum = True
                    graphParams.Y1Show = True
                    graphParams.Y1SteadyState = False
                    ' Y units are set only for parameters that use units, and the XTS y-units list
                    ' is kept in step.
                    If paramgroup(e.Item.ImageIndex).UsesUnits Then
                        graphParams.Y1Units = ParameterData.PreferredUnits(paramgroup(e.Item.ImageIndex).UnitType)
                        FORMGraphData.cmb_XTSYUnits.AFTListSetSelectedItem(ParameterData.PreferredUnits(paramgroup(e.Item.ImageIndex).UnitType), True)
                    End If
                    gs.Multiparams.Add(graphParams)
                    gs.XUnits = ParameterData.PreferredUnits(24)

                    descrp = "Transient Junction - " & descrp

                    For Each Jnct As Integer In SelectedWSJunctionTags
                        If Jnct = 0 Then Continue For
                        gs.List1.Add(Jnct)
                    Next

                End If

            End If
            ' More than 20 transient pipe items triggers a confirmation that defaults to No.
            ' Answering No skips the build, but Finally still closes the progress form and
            ' restores the guide setting.
            If gs.List1.Count > 20 And gs.GraphType = GraphData_Form.formusageEnum.formusageTransientWHPipeData Then
                Dim sb As New StringBuilder
                sb.Append("You have selected ").Append(gs.List1.Count).Append(" items to graph. Selecting too many items might result in a longer wait time. Do you want to continue?")
                Dim s As String = sb.ToString()
                If ShowMessage(s, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    Exit Try
                End If
            End If

            ' The graph tab is activated and a new graph added before DataGraphSet is set to the
            ' new Graph_Cls, which is built with AutoRun on and an empty name, so it is not tied
            ' to any list item.
            Try
                FORMMDI.SetActiveForm(FormGraphTabber)
                Application.DoEvents()
                GraphProcessStart(False)
                FormGraphTabber.AddNewGraph(Nothing)
                Application.DoEvents()
                FORMGraphData.DataGraphSet = gs
                FORMGraphData.AutoRun = True
                FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                FORMGraphData.BuildGraph("")
                FORMGraphFormatting.reInit()
            Catch ex As Exception

            Finally
                GraphProcessEnd(False)
            End Try


        Catch ex As Exception

        Finally
            prg1.Close()
            GuideSettings.AutoShowGraphGuide = GuideSetting
        End Try


    End Sub
End Class
