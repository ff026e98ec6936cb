' Lets the user choose which pipes and junctions show display text labels on one workspace layer,
' using two tree lists where a check means the label is shown and highlighted rows are what the
' selection tools and header checkboxes act on. SettingsLoad takes the layer from a node's Tag,
' enables editing only for layer ID 1 or more with category 0, and rebuilds both lists from
' PipeObj and JctObj, restoring checks from DisplayTextSpecByLayer. Each check change runs
' UpdateSelectedObjects, which copies checked tags into module lists and calls
' LayerUpdateSelectedTextParameters. LoadFlag and settingCheckBoxState stop handlers writing back
' values set in code.
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraTreeList.ViewInfo
Imports DevExpress.Skins
Imports DevExpress.XtraEditors

Public Class WorkspaceLayers_DisplayText_ObjSelections_UC

#Region " Initialization "
    ''' <summary>
    ''' True while the constructor or SettingsLoad fills controls. The CheckedChanged handlers of
    ''' CHK_MatchConnectedObjects and the two header checkboxes test it, so values set in code are
    ''' not written back to the layer settings or to the node checks.
    ''' </summary>
    Private LoadFlag As Boolean = True

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' LoadFlag is raised around the z-order change so any handler fired by it is ignored;
        ' Me_Load lowers it again after the fonts are set.
        LoadFlag = True
        SplitContainer1.BringToFront()
        LoadFlag = False
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CodeBase.CommonControls.SetFonts(Me)
        LoadFlag = False
    End Sub

#End Region

    '-------------------------------------------------------------
    '-------------------------------------------------------------
    '------------ Startup and Initialization Functions -----------
    '-------------------------------------------------------------
    '-------------------------------------------------------------

    Private _CurrentLayerRow As Workspace_Layers_DS.LayerRow
    ''' <summary>
    ''' Set only by SettingsLoad, from the Tag of the layer node. Later handlers read LayerID from
    ''' it, so they rely on SettingsLoad having run first.
    ''' </summary>
    Friend Property CurrentLayerRow As Workspace_Layers_DS.LayerRow
        Get
            Return _CurrentLayerRow
        End Get
        Set(value As Workspace_Layers_DS.LayerRow)
            _CurrentLayerRow = value
        End Set
    End Property

    Private _CurrentLayerSettingRow As Workspace_Layers_DS.LayerSettingPipesJunctionsRow
    ''' <summary>
    ''' Looked up by LayerID in SettingsLoad, and only for layers that can be edited. FindByLayerID
    ''' gives Nothing when the table has no row for the layer, and for a disabled layer the previous
    ''' value stays.
    ''' </summary>
    Friend Property CurrentLayerSettingRow As Workspace_Layers_DS.LayerSettingPipesJunctionsRow
        Get
            Return _CurrentLayerSettingRow
        End Get
        Set(value As Workspace_Layers_DS.LayerSettingPipesJunctionsRow)
            _CurrentLayerSettingRow = value
        End Set
    End Property

    Private _CurrentLayerNode As TreeListNode
    ''' <summary>
    ''' Kept so that chk_ShowOtherScenarioObjects can reload the same layer by passing this node
    ''' back to SettingsLoad.
    ''' </summary>
    Friend Property CurrentLayerNode As TreeListNode
        Get
            Return _CurrentLayerNode
        End Get
        Set(value As TreeListNode)
            _CurrentLayerNode = value
        End Set
    End Property

    Friend Function SettingsLoad(ByVal LayerNode As TreeListNode)

        If CurrentLayerRow Is Nothing Then
            'first load
        Else
            If CurrentLayerRow.LayerID = DirectCast(LayerNode.Tag, Workspace_Layers_DS.LayerRow).LayerID Then
                'same layer
            Else
                'new layer
            End If
        End If
        ' LoadFlag stays True until the end of the method. Without it, setting
        ' CHK_MatchConnectedObjects.Checked below would fire its handler, which writes the flag
        ' back and reloads both trees a second time.
        LoadFlag = True
        CurrentLayerRow = DirectCast(LayerNode.Tag, Workspace_Layers_DS.LayerRow)
        CurrentLayerNode = LayerNode

        mPipes_ShownOnLayer.Text = "Pipe Labels Shown On " & CurrentLayerRow.LayerName
        mJcts_ShownOnLayer.Text = "Junction Labels Shown On " & CurrentLayerRow.LayerName

        ' For any other layer, such as ID 0 or category 2, the whole control is disabled and both
        ' panels are hidden. The trees are not cleared, so they keep the rows they held before.
        If CurrentLayerRow.LayerID < 1 Or CurrentLayerRow.LayerCategory <> 0 Then
            Me.Enabled = False
            pnl_ShowJcts.Visible = False
            pnl_ShowPipes.Visible = False
        Else
            Me.Enabled = True
            pnl_ShowJcts.Visible = True
            pnl_ShowPipes.Visible = True
            ' When the layer has no entry, the checkbox keeps the value it had for the previously
            ' loaded layer.
            If DisplayTextSpecByLayer.ContainsKey(CurrentLayerRow.LayerID) Then
                CHK_MatchConnectedObjects.Checked = DisplayTextSpecByLayer(CurrentLayerRow.LayerID).AppliedObjectsSameAsLayerObjects
            End If
            ' Both branches keep the plain check style, and only the header checkboxes differ.
            ' They are hidden while the match flag is on because every listed row is then checked,
            ' and BeforeCheckNode locks those checks.
            If CHK_MatchConnectedObjects.Checked Then
                TreeList_Jcts.OptionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check
                chk_AllJcts.Visible = False
                TreeList_Pipes.OptionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check
                chk_AllPipes.Visible = False
            Else
                TreeList_Jcts.OptionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check
                chk_AllJcts.Visible = True
                TreeList_Pipes.OptionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check
                chk_AllPipes.Visible = True
            End If
            CurrentLayerSettingRow = Workspace_Layers_Module.WorkspaceLayersDS.LayerSettingPipesJunctions.FindByLayerID(CurrentLayerRow.LayerID)

            ' The trees are rebuilt before they are sorted and before the first node is focused,
            ' so Nodes(0) is the lowest-numbered row after the sort. When the tree raises
            ' CustomColumnSort for a name column, the handlers below compare the leading number of
            ' each name.
            LoadPipesIntoTree()
            LoadJctsIntoTree()
            TreeList_Pipes.Sort(Nothing, cl_PipeName, SortOrder.Ascending, False)
            TreeList_Jcts.Sort(Nothing, cl_JctName, SortOrder.Ascending, False)

            ' Guarded so that an empty tree is left with no focused node.
            If TreeList_Pipes.Nodes.Count <> 0 Then TreeList_Pipes.FocusedNode = TreeList_Pipes.Nodes(0)
            If TreeList_Jcts.Nodes.Count <> 0 Then TreeList_Jcts.FocusedNode = TreeList_Jcts.Nodes(0)
        End If

        ' This runs for disabled layers too, so the count labels and header states always match
        ' what the trees hold now.
        RefreshCountLabels()
        SetHeaderCheckboxState()
        LoadFlag = False
    End Function

    Sub TreelistSetItemChecked(ByVal Treelist As DevExpress.XtraTreeList.TreeList, ByVal IDColumn As DevExpress.XtraTreeList.Columns.TreeListColumn, ByVal IDValue As Integer, ByVal Value As Boolean)

    End Sub

    ''' <summary>
    ''' Set while SetHeaderCheckboxState writes the header checkboxes, so their CheckedChanged
    ''' handlers do not apply that state back to the highlighted nodes.
    ''' </summary>
    Dim settingCheckBoxState As Boolean = False
    ''' <summary>
    ''' Derives each header checkbox from the number of checked nodes in its tree. All rows checked
    ''' gives Checked, none gives Unchecked, and anything in between gives Indeterminate, so 3 of 10
    ''' checked pipes shows Indeterminate. An empty tree gives 0 = 0 and shows Checked, because the
    ''' first test wins.
    ''' </summary>
    Sub SetHeaderCheckboxState()
        settingCheckBoxState = True
        Dim count As Integer = TreeList_Pipes.GetAllCheckedNodes.Count
        If count = TreeList_Pipes.Nodes.Count Then
            chk_AllPipes.CheckState = CheckState.Checked
        ElseIf count = 0 Then
            chk_AllPipes.CheckState = CheckState.Unchecked
        Else
            chk_AllPipes.CheckState = CheckState.Indeterminate
        End If
        count = TreeList_Jcts.GetAllCheckedNodes.Count
        If count = TreeList_Jcts.Nodes.Count Then
            chk_AllJcts.CheckState = CheckState.Checked
        ElseIf count = 0 Then
            chk_AllJcts.CheckState = CheckState.Unchecked
        Else
            chk_AllJcts.CheckState = CheckState.Indeterminate
        End If
        settingCheckBoxState = False

    End Sub

#Region " Pipes "

    ''' <summary>
    ''' Map each row's object number, or the register key for an extra row, to its node. Both are
    ''' cleared and refilled along with their tree. Add throws on a repeated key, so a register key
    ''' must not equal a number that is already listed.
    ''' </summary>
    Dim NodesPipes As New SortedDictionary(Of Integer, TreeListNode)
    Dim NodesJcts As New SortedDictionary(Of Integer, TreeListNode)

    ''' <summary>
    ''' Rebuilds the pipe list from PipeObj(1..MaxPipeIndex) and keeps the highlighted rows. With
    ''' the match flag on, only pipes present in the current layer are listed and all of them are
    ''' checked. Otherwise every pipe is listed, and a pipe is checked only if the layer's
    ''' DisplayTextSpec already applies a label to its number.
    ''' </summary>
    Sub LoadPipesIntoTree()

        ' Paired with EndUnboundLoad and EndUpdate at the bottom, so the tree repaints once after
        ' all nodes have been added.
        TreeList_Pipes.BeginUpdate()
        TreeList_Pipes.BeginUnboundLoad()

        ' The highlight is saved as cl_PipeIndex values and restored by comparing them with the
        ' loop counter P. A row therefore regains its highlight only when the pipe's PipeIndex
        ' equals its position P in PipeObj. Extra rows with index 0 never regain it.
        Dim selected As New List(Of Integer)
        For index = 0 To TreeList_Pipes.Nodes.Count - 1
            If TreeList_Pipes.Nodes(index).Selected Then selected.Add(TreeList_Pipes.Nodes(index).GetValue(cl_PipeIndex))
        Next
        TreeList_Pipes.Nodes.Clear()
        NodesPipes.Clear()

        Dim Node As DevExpress.XtraTreeList.Nodes.TreeListNode
        For P = 1 To MaxPipeIndex
            If Not CHK_MatchConnectedObjects.Checked OrElse Workspace_Layers_Module.PipeExistsInLayer(CurrentLayerRow.LayerID, PipeObj(P).Number) Then
                ' The node data is passed as column values in column order: the display text,
                ' which starts with the number followed by four spaces and is parsed by the sort
                ' handlers, then the number, then the pipe index.
                Node = TreeList_Pipes.Nodes.Add(PipeObj(P).Number & "    " & PipeObj(P).Name, PipeObj(P).Number, PipeObj(P).PipeIndex)
                NodesPipes.Add(PipeObj(P).Number, Node)
                If CHK_MatchConnectedObjects.Checked Then
                    Node.Checked = True
                Else
                    ' A layer with no DisplayTextSpecByLayer entry leaves the row unchecked.
                    ' The caller only checks ContainsKey before reading the match flag.
                    If Workspace_Layers_Module.DisplayTextSpecByLayer.ContainsKey(CurrentLayerRow.LayerID) AndAlso Workspace_Layers_Module.DisplayTextSpecByLayer(CurrentLayerRow.LayerID).AppliedPipeTags.ContainsKey(PipeObj(P).Number) Then
                        Node.Checked = True
                    End If
                End If
                If selected.Contains(P) Then Node.Selected = True
            End If
        Next

        Dim dict As Dictionary(Of Integer, Boolean)
        ' When chk_ShowOtherScenarioObjects is checked, each key of the pipe tag register's
        ' dictionary is appended as an unchecked row with index 0 and a <Pipe> suffix.
        ' CustomDrawNodeCell greys out rows with index 0, and the Special and Workspace buttons
        ' skip them.
        If chk_ShowOtherScenarioObjects.Checked Then
            dict = PipeTagRegister.GetTagDictionary(True, True)
            For Each key In dict.Keys
                Node = TreeList_Pipes.Nodes.Add()
                Node.Checked = False
                Node.SetValue(cl_PipeName, key & "    <Pipe>")
                Node.SetValue(cl_PipeTag, key)
                Node.SetValue(cl_PipeIndex, 0)
                NodesPipes.Add(key, Node)
            Next
        End If

        TreeList_Pipes.EndUnboundLoad()
        TreeList_Pipes.EndUpdate()

    End Sub

    ''' <summary>
    ''' Opens SelectSpecialForm for pipes, with its list pre-ticked from the highlighted rows. On
    ''' OK, the tree's highlight is replaced by the pipes ticked in the dialog. With the match flag
    ''' on, the dialog is limited to the current layer through its LayerID.
    ''' </summary>
    Private Sub tb_PipesSpecial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tb_PipesSpecial.Click
        Dim selector As New SelectSpecialForm()
        selector.AllowOnlyObjType = 2
        If CHK_MatchConnectedObjects.Checked Then selector.LayerID = CurrentLayerRow.LayerID
        Dim nodeDict As New Dictionary(Of Integer, TreeListNode)
        For index = 0 To TreeList_Pipes.Nodes.Count - 1
            ' The dialog list is zero-based while PipeIndex starts at 1, so PipeIndex 5 maps to
            ' item 4. Extra rows with index 0 give -1 and are skipped.
            Dim p As Integer = TreeList_Pipes.Nodes(index).GetValue(cl_PipeIndex) - 1
            If p > -1 Then
                nodeDict.Add(p, TreeList_Pipes.Nodes(index))
                If TreeList_Pipes.Nodes(index).Selected Then
                    selector.LST_ShowPipes.SetItemChecked(p, True)
                Else
                    selector.LST_ShowPipes.SetItemChecked(p, False)
                End If
            End If
        Next
        ' All rows are unhidden before the selection is replaced, which drops any active name
        ' filter or checked-only view.
        If selector.ShowDialog = Windows.Forms.DialogResult.OK Then
            For Each node As TreeListNode In TreeList_Pipes.Nodes
                node.Visible = True
            Next
            TreeList_Pipes.Selection.Clear()
            For index = 0 To selector.LST_ShowPipes.AFTList.Count - 1
                If selector.LST_ShowPipes.GetItemChecked(index) Then
                    ' Each ticked item is mapped back to a node by searching the field named Index
                    ' for the value the dialog returns for that item's name.
                    Dim node = TreeList_Pipes.FindNodeByFieldValue("Index", selector.LST_ShowPipes.AFTListGetValue(selector.LST_ShowPipes.Items(index).Name))
                    TreeList_Pipes.Selection.Add(node)
                End If
            Next
        End If
    End Sub

#End Region

#Region " Junctions "

    ''' <summary>
    ''' Builds the junction list in the same way as LoadPipesIntoTree, using JctObj(1..MaxJctIndex),
    ''' JctExistsInLayer for layer membership and AppliedJctTags for existing labels.
    ''' </summary>
    Sub LoadJctsIntoTree()

        TreeList_Jcts.BeginUpdate()
        TreeList_Jcts.BeginUnboundLoad()
        ' The same restore rule applies here: a saved cl_JctIndex value only matches when it
        ' equals the loop counter j.
        Dim selected As New List(Of Integer)
        For index = 0 To TreeList_Jcts.Nodes.Count - 1
            If TreeList_Jcts.Nodes(index).Selected Then selected.Add(TreeList_Jcts.Nodes(index).GetValue(cl_JctIndex))
        Next
        TreeList_Jcts.Nodes.Clear()
        NodesJcts.Clear()

        Dim Node As DevExpress.XtraTreeList.Nodes.TreeListNode
        For j = 1 To MaxJctIndex
            If Not CHK_MatchConnectedObjects.Checked OrElse Workspace_Layers_Module.JctExistsInLayer(CurrentLayerRow.LayerID, JctObj(j).Number) Then
                Node = TreeList_Jcts.Nodes.Add(JctObj(j).Number & "    " & JctObj(j).Name, JctObj(j).Number, JctObj(j).JctIndex)
                NodesJcts.Add(JctObj(j).Number, Node)
                If CHK_MatchConnectedObjects.Checked Then
                    Node.Checked = True
                Else
                    If Workspace_Layers_Module.DisplayTextSpecByLayer.ContainsKey(CurrentLayerRow.LayerID) AndAlso Workspace_Layers_Module.DisplayTextSpecByLayer(CurrentLayerRow.LayerID).AppliedJctTags.ContainsKey(JctObj(j).Number) Then
                        Node.Checked = True
                    End If
                End If
                If selected.Contains(j) Then Node.Selected = True
            End If
        Next

        Dim dict As Dictionary(Of Integer, Boolean)
        If chk_ShowOtherScenarioObjects.Checked Then
            ' Extra junction rows show the junction type in angle brackets. The type is found by
            ' looking the key up in JctTagRegister and passing its ObjJctType to JunctionTypeText.
            dict = JctTagRegister.GetTagDictionary(True, True)
            For Each key In dict.Keys
                Node = TreeList_Jcts.Nodes.Add()
                Node.Checked = False
                Dim txt As String
                txt = JunctionTypeText(JctTagRegister(JctTagRegister.GetTagRegIndex(key)).ObjJctType)
                Node.SetValue(cl_JctName, key & "    <" & txt & ">")
                Node.SetValue(cl_JctTag, key)
                Node.SetValue(cl_JctIndex, 0)
                NodesJcts.Add(key, Node)
            Next
        End If


        TreeList_Jcts.EndUnboundLoad()
        TreeList_Jcts.EndUpdate()

    End Sub

    ''' <summary>
    ''' Junction version of tb_PipesSpecial_Click. It uses LST_ShowJcts and the same shift from the
    ''' 1-based JctIndex to the dialog's zero-based item index.
    ''' </summary>
    Private Sub tb_JunctionsSpecial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tb_JunctionsSpecial.Click
        Dim selector As New SelectSpecialForm()
        selector.AllowOnlyObjType = 1
        If CHK_MatchConnectedObjects.Checked Then selector.LayerID = CurrentLayerRow.LayerID
        Dim nodeDict As New Dictionary(Of Integer, TreeListNode)
        For index = 0 To TreeList_Jcts.Nodes.Count - 1
            Dim j As Integer = TreeList_Jcts.Nodes(index).GetValue(cl_JctIndex) - 1
            If j > -1 Then
                nodeDict.Add(j, TreeList_Jcts.Nodes(index))
                If TreeList_Jcts.Nodes(index).Selected Then
                    selector.LST_ShowJcts.SetItemChecked(j, True)
                Else
                    selector.LST_ShowJcts.SetItemChecked(j, False)
                End If
            End If
        Next
        If selector.ShowDialog = Windows.Forms.DialogResult.OK Then
            For Each node As TreeListNode In TreeList_Jcts.Nodes
                node.Visible = True
            Next
            TreeList_Jcts.Selection.Clear()
            For index = 0 To selector.LST_ShowJcts.AFTList.Count - 1
                If selector.LST_ShowJcts.GetItemChecked(index) Then
                    Dim node = TreeList_Jcts.FindNodeByFieldValue("Index", selector.LST_ShowJcts.AFTListGetValue(selector.LST_ShowJcts.Items(index).Name))
                    TreeList_Jcts.Selection.Add(node)
                End If
            Next
        End If
    End Sub

#End Region

    ''' <summary>
    ''' In both trees, highlighted rows are painted with the selected-row back colour from the
    ''' tree's current paint appearance.
    ''' </summary>
    Private Sub TreeList_NodeCellStyle(ByVal sender As Object, ByVal e As GetCustomNodeCellStyleEventArgs) Handles TreeList_Pipes.NodeCellStyle, TreeList_Jcts.NodeCellStyle
        Dim tree As TreeList = DirectCast(sender, TreeList)
        If e.Node.IsSelected Then e.Appearance.BackColor = tree.ViewInfo.PaintAppearance.SelectedRow.BackColor
    End Sub

#Region " Tooltips "

    ''' <summary>
    ''' The row under the mouse in either tree. TreeList_MouseMove sets it, MouseLeave clears it,
    ''' and CustomDrawNodeCell paints it with a fixed hover colour.
    ''' </summary>
    Private hovernode As TreeListNode
    ''' <summary>
    ''' One controller serves the help icons and the locked-check message. ShowTooltip turns
    ''' AutoHide off, so each hint stays until a MouseLeave handler calls HideHint.
    ''' </summary>
    Dim TTController As New DevExpress.Utils.ToolTipController

    ''' <summary>
    ''' Both trees are refreshed, so the row that had the hover colour is repainted without it in
    ''' whichever tree the mouse left.
    ''' </summary>
    Private Sub TreeListLayer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeList_Pipes.MouseLeave, TreeList_Jcts.MouseLeave
        hovernode = Nothing
        TTController.HideHint()
        TreeList_Jcts.Refresh()
        TreeList_Pipes.Refresh()
    End Sub

#End Region

    Private Sub TreeList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeList_Pipes.MouseMove, TreeList_Jcts.MouseMove
        Dim tree As TreeList = DirectCast(sender, TreeList)
        Dim hInfo As TreeListHitInfo = tree.CalcHitInfo(e.Location)
        If hInfo.Node Is Nothing Then
            hovernode = Nothing
        Else
            hovernode = hInfo.Node
        End If
    End Sub

    Friend Enum TreelistSelectionEnum
        None
        All
        Invert
        Workspace
        Special
    End Enum

    ''' <summary>
    ''' Applies None, All or Invert to the tree's highlight, acting on visible rows only. The
    ''' selection is copied before UnselectAll so Invert can tell which rows were highlighted: with
    ''' visible rows A, B and C and only A highlighted, Invert leaves B and C highlighted. Hidden
    ''' rows end up unselected in every case.
    ''' </summary>
    Friend Sub SetSelectedForTreeView(ByVal TreeList As TreeList, ByVal Selection As TreelistSelectionEnum)
        Dim selectedNodes As New List(Of TreeListNode)
        For Each Node In TreeList.Selection
            selectedNodes.Add(Node)
        Next
        TreeList.Selection.UnselectAll()

        ' Workspace and Special have their own button handlers. If either is passed here, the
        ' method returns after the selection has already been cleared.
        Select Case Selection
            Case TreelistSelectionEnum.None, TreelistSelectionEnum.All, TreelistSelectionEnum.Invert
            Case Else
                Exit Sub
        End Select

        For Each Node As TreeListNode In TreeList.Nodes
            If Not Node.Visible Then

            Else
                Select Case Selection
                    Case TreelistSelectionEnum.All
                        TreeList.Selection.SelectNode(Node)
                    Case TreelistSelectionEnum.None
                    Case TreelistSelectionEnum.Invert
                        If selectedNodes.Contains(Node) Then
                        Else
                            TreeList.Selection.SelectNode(Node)
                        End If
                End Select
            End If
        Next

    End Sub

    Private Sub tb_PipesAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_PipesAll.Click
        SetSelectedForTreeView(TreeList_Pipes, TreelistSelectionEnum.All)
    End Sub

    Private Sub tb_PipesNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_PipesNone.Click
        SetSelectedForTreeView(TreeList_Pipes, TreelistSelectionEnum.None)
    End Sub

    Private Sub tb_PipesInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_PipesInvert.Click
        SetSelectedForTreeView(TreeList_Pipes, TreelistSelectionEnum.Invert)
    End Sub

    ''' <summary>
    ''' Unhides every row, then highlights each pipe whose PipeObj entry is marked Selected. Rows
    ''' with index 0 are skipped, because PipeObj is indexed by the PipeIndex value the row holds.
    ''' </summary>
    Private Sub tb_PipesWorkspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_PipesWorkspace.Click
        TreeList_Pipes.Selection.UnselectAll()
        For index = 0 To TreeList_Pipes.Nodes.Count - 1
            TreeList_Pipes.Nodes(index).Visible = True
            If TreeList_Pipes.Nodes(index).GetValue(cl_PipeIndex) > 0 Then
                If PipeObj(TreeList_Pipes.Nodes(index).GetValue(cl_PipeIndex)).Selected Then TreeList_Pipes.Selection.SelectNode(TreeList_Pipes.Nodes(index))
            End If
        Next
    End Sub

    Private Sub tb_JctsAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_JctsAll.Click
        SetSelectedForTreeView(TreeList_Jcts, TreelistSelectionEnum.All)
    End Sub

    Private Sub tb_JctsNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_JctsNone.Click
        SetSelectedForTreeView(TreeList_Jcts, TreelistSelectionEnum.None)
    End Sub

    ''' <summary>
    ''' Junction version of the Workspace selection, reading JctObj(...).Selected by each row's
    ''' JctIndex.
    ''' </summary>
    Private Sub tb_JctsWorkspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_JctsWorkspace.Click
        TreeList_Jcts.Selection.UnselectAll()
        For index = 0 To TreeList_Jcts.Nodes.Count - 1
            TreeList_Jcts.Nodes(index).Visible = True
            If TreeList_Jcts.Nodes(index).GetValue(cl_JctIndex) > 0 Then
                If JctObj(TreeList_Jcts.Nodes(index).GetValue(cl_JctIndex)).Selected Then TreeList_Jcts.Selection.SelectNode(TreeList_Jcts.Nodes(index))
            End If
        Next
    End Sub

    Private Sub tb_JctsInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_JctsInvert.Click
        SetSelectedForTreeView(TreeList_Jcts, TreelistSelectionEnum.Invert)
    End Sub

    ''' <summary>
    ''' The display text is blanked, so the editor shows no text beside its colour.
    ''' </summary>
    Private Sub RepositoryItemColorEdit1_CustomDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs)
        e.DisplayText = ""
    End Sub

    ''' <summary>
    ''' Any check change in either tree rebuilds the applied tag lists and pushes them to the layer
    ''' through UpdateSelectedObjects.
    ''' </summary>
    Private Sub TreeList_Pipes_AfterCheckNode(sender As Object, e As NodeEventArgs) Handles TreeList_Pipes.AfterCheckNode, TreeList_Jcts.AfterCheckNode
        If e.Node.Checked Then
        Else
        End If
        UpdateSelectedObjects()
    End Sub


    Private Sub ColorEdit2_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs)
        e.DisplayText = ""
    End Sub

    Private Sub RepositoryItemColorEdit2_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs)
        e.DisplayText = ""
    End Sub

    Private Sub TreeList_Jcts_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs) Handles TreeList_Jcts.FocusedNodeChanged
    End Sub

    Private Sub RepositoryItemColorEdit1_BeforePopup(sender As Object, e As System.EventArgs)
    End Sub

    Private Sub TreeList_Pipes_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs) Handles TreeList_Pipes.FocusedNodeChanged
    End Sub

    ''' <summary>
    ''' Hides unchecked rows so only pipes with shown labels remain, and BTN_ShowAllPipes brings the
    ''' rest back. The btn_ handlers near the end of the class do the same for a second set of
    ''' buttons.
    ''' </summary>
    Private Sub btn_PipesShowCheckedOnly_Click(sender As Object, e As System.EventArgs) Handles BTN_ShowCheckedPipes.Click
        For Each node As TreeListNode In TreeList_Pipes.Nodes
            If node.Checked Then
                node.Visible = True
            Else
                node.Visible = False
            End If
        Next
    End Sub

    Private Sub btn_PipesShowAll_Click(sender As Object, e As System.EventArgs) Handles BTN_ShowAllPipes.Click
        For Each node As TreeListNode In TreeList_Pipes.Nodes
            node.Visible = True
        Next
    End Sub

    Private Sub btn_JctShowCheckedOnly_Click(sender As Object, e As System.EventArgs) Handles BTN_ShowCheckedJcts.Click
        For Each node As TreeListNode In TreeList_Jcts.Nodes
            If node.Checked Then
                node.Visible = True
            Else
                node.Visible = False
            End If
        Next
    End Sub

    Private Sub btn_JctShowAll_Click(sender As Object, e As System.EventArgs) Handles BTN_ShowAllJcts.Click
        For Each node As TreeListNode In TreeList_Jcts.Nodes
            node.Visible = True
        Next
    End Sub

    ''' <summary>
    ''' Applies the header's new state to the highlighted rows only, then pushes the change. It is
    ''' skipped while LoadFlag or settingCheckBoxState is set, so loading and header syncing never
    ''' change node checks. The tooltip describes the next click: while the box is checked, clicking
    ''' it unchecks the highlighted rows and so hides their labels.
    ''' </summary>
    Private Sub chk_AllPipes_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_AllPipes.CheckedChanged
        If Not LoadFlag And Not settingCheckBoxState Then
            For Each node As TreeListNode In TreeList_Pipes.Nodes
                If node.IsSelected Then
                    node.Checked = chk_AllPipes.Checked
                End If
            Next
            UpdateSelectedObjects()
        End If
        If chk_AllPipes.Checked Then
            chk_AllPipes.ToolTip = "Hide labels for all selected pipes on this layer"
        Else
            chk_AllPipes.ToolTip = "Show labels for all selected pipes on this layer"
        End If
    End Sub

    ''' <summary>
    ''' Junction version of the header checkbox: it sets the check on highlighted junction rows
    ''' under the same LoadFlag and settingCheckBoxState guard.
    ''' </summary>
    Private Sub chk_AllJcts_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_AllJcts.CheckedChanged
        If Not LoadFlag And Not settingCheckBoxState Then
            For Each node As TreeListNode In TreeList_Jcts.Nodes
                If node.IsSelected Then
                    node.Checked = chk_AllJcts.Checked
                End If
            Next
            UpdateSelectedObjects()
        End If
        If chk_AllJcts.Checked Then
            chk_AllJcts.ToolTip = "Hide labels for all selected junctions on this layer"
        Else
            chk_AllJcts.ToolTip = "Show labels for all selected junctions on this layer"
        End If
    End Sub

    Private Sub TreeList_Pipes_LayoutUpdated(sender As Object, e As System.EventArgs) Handles TreeList_Pipes.LayoutUpdated
        Setcontrols()
    End Sub

    ''' <summary>
    ''' Keeps each filter box inside its name column. The width is the column's visible width minus
    ''' the box's Left offset minus a 4-pixel margin, so a 200-pixel column with the box at Left 30
    ''' gives 166. Layout and resize events of either tree size both boxes each time.
    ''' </summary>
    Sub Setcontrols()
        txt_FilterJcts.Width = cl_JctName.VisibleWidth - txt_FilterJcts.Left - 4
        txt_FilterPipes.Width = cl_PipeName.VisibleWidth - txt_FilterPipes.Left - 4
    End Sub

    Private Sub TreeList_Pipes_Resize(sender As Object, e As System.EventArgs) Handles TreeList_Pipes.Resize
        Setcontrols()
    End Sub

    Private Sub tbr_PipeThickness_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs)
    End Sub

    Private Sub TreeList_Jcts_LayoutUpdated(sender As Object, e As System.EventArgs) Handles TreeList_Jcts.LayoutUpdated
        Setcontrols()
    End Sub

    Private Sub TreeList_Jcts_Resize(sender As Object, e As System.EventArgs) Handles TreeList_Jcts.Resize
        Setcontrols()
    End Sub


    ''' <summary>
    ''' Case-insensitive substring filter on the whole display text, which starts with the junction
    ''' number, so typing 12 also matches 112. An empty filter shows every row. Hidden rows still
    ''' count in the labels and still supply tags in UpdateSelectedObjects.
    ''' </summary>
    Private Sub txt_FilterJcts_TextChanged(sender As Object, e As System.EventArgs) Handles txt_FilterJcts.TextChanged
        TreeList_Jcts.BeginUpdate()
        For Each Node As TreeListNode In TreeList_Jcts.Nodes
            If Node.GetValue(cl_JctName).ToString.ToUpper.Contains(txt_FilterJcts.Text.ToUpper) Then
                Node.Visible = True
            Else
                Node.Visible = False
            End If
        Next

        TreeList_Jcts.EndUpdate()
    End Sub

    ''' <summary>
    ''' Pipe version of the name filter, matching against the text of cl_PipeName.
    ''' </summary>
    Private Sub txt_FilterPipes_TextChanged(sender As Object, e As System.EventArgs) Handles txt_FilterPipes.TextChanged
        TreeList_Pipes.BeginUpdate()
        For Each Node As TreeListNode In TreeList_Pipes.Nodes
            If Node.GetValue(cl_PipeName).ToString.ToUpper.Contains(txt_FilterPipes.Text.ToUpper) Then
                Node.Visible = True
            Else
                Node.Visible = False
            End If
        Next

        TreeList_Pipes.EndUpdate()
    End Sub

    ''' <summary>
    ''' Stores the new match flag on the current layer's DisplayTextSpecByLayer entry, which must
    ''' exist for that LayerID. Both lists are then rebuilt, because the flag decides which objects
    ''' are listed and whether all of them are checked, and the new tag lists are pushed.
    ''' </summary>
    Private Sub CHK_MatchConnectedObjects_CheckedChanged(sender As Object, e As System.EventArgs) Handles CHK_MatchConnectedObjects.CheckedChanged
        If LoadFlag Then Exit Sub
        Workspace_Layers_Module.DisplayTextSpecByLayer(CurrentLayerRow.LayerID).AppliedObjectsSameAsLayerObjects = CHK_MatchConnectedObjects.Checked

        If CHK_MatchConnectedObjects.Checked Then
            TreeList_Jcts.OptionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check
            chk_AllJcts.Visible = False
            TreeList_Pipes.OptionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check
            chk_AllPipes.Visible = False
        Else
            TreeList_Jcts.OptionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check
            chk_AllJcts.Visible = True
            TreeList_Pipes.OptionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check
            chk_AllPipes.Visible = True
        End If

        LoadPipesIntoTree()
        LoadJctsIntoTree()

        UpdateSelectedObjects()

    End Sub

    ''' <summary>
    ''' Rebuilds CurrentDisplayTextApplyPipeTags and CurrentDisplayTextApplyJctTags from every row,
    ''' hidden or not. All rows count while the match flag is on; otherwise only checked rows count.
    ''' The tag column is what gets added, so extra register rows contribute their key.
    ''' LayerUpdateSelectedTextParameters is then called with CurrentSelectedParameters, and the
    ''' counts are refreshed.
    ''' </summary>
    Private Sub UpdateSelectedObjects()

        Workspace_Layers_Module.CurrentDisplayTextApplyPipeTags.Clear()
        For index = 0 To TreeList_Pipes.Nodes.Count - 1
            If CHK_MatchConnectedObjects.Checked OrElse TreeList_Pipes.Nodes(index).Checked Then
                Workspace_Layers_Module.CurrentDisplayTextApplyPipeTags.Add(TreeList_Pipes.Nodes(index).GetValue(cl_PipeTag))
            End If
        Next
        Workspace_Layers_Module.CurrentDisplayTextApplyJctTags.Clear()
        For index = 0 To TreeList_Jcts.Nodes.Count - 1
            If CHK_MatchConnectedObjects.Checked OrElse TreeList_Jcts.Nodes(index).Checked Then
                Workspace_Layers_Module.CurrentDisplayTextApplyJctTags.Add(TreeList_Jcts.Nodes(index).GetValue(cl_JctTag))
            End If
        Next
        Workspace_Layers_Module.LayerUpdateSelectedTextParameters(Workspace_Layers_Module.LayerDisplayTextSyncType.CurrentSelectedParameters, -999, False, False)
        RefreshCountLabels()

    End Sub

    ''' <summary>
    ''' Setting the flag fires CHK_MatchConnectedObjects_CheckedChanged only when the value actually
    ''' changes. The explicit UpdateSelectedObjects call also covers the case where the box was
    ''' already checked.
    ''' </summary>
    Private Sub tb_DefaultPipe_Click(sender As Object, e As System.EventArgs) Handles tb_DefaultJct.Click, tb_DefaultPipe.Click
        CHK_MatchConnectedObjects.Checked = True
        UpdateSelectedObjects()
    End Sub

    ''' <summary>
    ''' Totals include hidden rows and extra rows, for example "Checked: 4 of 25". Checked rows come
    ''' from GetAllCheckedNodes, and highlighted rows are counted in a loop.
    ''' </summary>
    Private Sub RefreshCountLabels()
        Dim Selected As Integer = 0
        For index = 0 To TreeList_Pipes.Nodes.Count - 1
            If TreeList_Pipes.Nodes(index).IsSelected Then Selected += 1
        Next
        LBL_CheckedPipes.Text = "Checked: " & TreeList_Pipes.GetAllCheckedNodes.Count & " of " & TreeList_Pipes.Nodes.Count
        LBL_SelectedPipes.Text = "Selected: " & Selected & " of " & TreeList_Pipes.Nodes.Count
        Selected = 0
        For index = 0 To TreeList_Jcts.Nodes.Count - 1
            If TreeList_Jcts.Nodes(index).IsSelected Then Selected += 1
        Next
        LBL_CheckedJcts.Text = "Checked: " & TreeList_Jcts.GetAllCheckedNodes.Count & " of " & TreeList_Jcts.Nodes.Count
        LBL_SelectedJcts.Text = "Selected: " & Selected & " of " & TreeList_Jcts.Nodes.Count
    End Sub

    Private Sub TreeList_Pipes_SelectionChanged(sender As Object, e As System.EventArgs) Handles TreeList_Jcts.SelectionChanged, TreeList_Pipes.SelectionChanged
        RefreshCountLabels()
    End Sub

    ''' <summary>
    ''' Replaces the checkbox glyph with images from ImageCollectionEyes. While the match flag is
    ''' on, image 3 is used for every row; otherwise checked rows get image 1 and unchecked rows get
    ''' image 0. Handled stops the default checkbox from being drawn over the image.
    ''' </summary>
    Private Sub TreeList_CustomDrawNodeCheckBox(sender As Object, e As CustomDrawNodeCheckBoxEventArgs) Handles TreeList_Jcts.CustomDrawNodeCheckBox, TreeList_Pipes.CustomDrawNodeCheckBox
        If CHK_MatchConnectedObjects.Checked Then
            e.Graphics.DrawImage(ImageCollectionEyes.Images(3), e.Bounds.X, e.Bounds.Y + 2, 16, 16)
        Else
            If e.Node.Checked Then
                e.Graphics.DrawImage(ImageCollectionEyes.Images(1), e.Bounds.X, e.Bounds.Y + 2, 16, 16)
            Else
                e.Graphics.DrawImage(ImageCollectionEyes.Images(0), e.Bounds.X, e.Bounds.Y + 2, 16, 16)
            End If
        End If
        e.Handled = True
    End Sub


    ''' <summary>
    ''' Reloads the current layer so the extra register rows are added or dropped. It needs
    ''' SettingsLoad to have run once so that CurrentLayerNode is set.
    ''' </summary>
    Private Sub chk_ShowOtherScenarioObjects_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_ShowOtherScenarioObjects.CheckedChanged
        SettingsLoad(CurrentLayerNode)
    End Sub

    ''' <summary>
    ''' Cell colours are set in order. Rows with index 0 get grey italic text and a WhiteSmoke back
    ''' colour unless highlighted. The hovered row then overrides the back colour. Other
    ''' unhighlighted rows with a real index are painted white, and highlighted rows keep the colour
    ''' set in TreeList_NodeCellStyle.
    ''' </summary>
    Private Sub TreeList_CustomDrawNodeCell(ByVal sender As Object, ByVal e As CustomDrawNodeCellEventArgs) Handles TreeList_Jcts.CustomDrawNodeCell, TreeList_Pipes.CustomDrawNodeCell

        Dim Hotcolor As Color = CommonSkins.GetSkin(TreeList_Jcts.LookAndFeel.ActiveLookAndFeel).Colors.GetColor("Hottrack")
        Dim HotTextColor As Color = CommonSkins.GetSkin(TreeList_Jcts.LookAndFeel.ActiveLookAndFeel).Colors.GetColor("HottrackText")
        Dim Index As Integer
        ' Both trees share this handler, so sender decides which index column is read.
        If sender Is TreeList_Jcts Then Index = e.Node.GetValue(cl_JctIndex) Else Index = e.Node.GetValue(cl_PipeIndex)
        If Index = 0 Then
            If Not e.Node.IsSelected Then
                e.Appearance.BackColor = Color.WhiteSmoke
            End If
            e.Appearance.ForeColor = Color.Gray
            e.Appearance.FontStyleDelta = FontStyle.Italic
        End If
        If e.Node Is hovernode Then
            e.Appearance.BackColor = Color.FromArgb(229, 241, 249)
        Else
            If Not e.Node.IsSelected AndAlso Index <> 0 Then e.Appearance.BackColor = Color.White
        End If


    End Sub

    Private Sub btn_JctShowAll_Click_1(sender As Object, e As EventArgs) Handles btn_JctShowAll.Click
        For Each node As TreeListNode In TreeList_Jcts.Nodes
            node.Visible = True
        Next
    End Sub

    Private Sub btn_JctShowCheckedOnly_Click_1(sender As Object, e As EventArgs) Handles btn_JctShowCheckedOnly.Click
        For Each node As TreeListNode In TreeList_Jcts.Nodes
            If node.Checked Then
                node.Visible = True
            Else
                node.Visible = False
            End If
        Next
    End Sub

    Private Sub btn_PipesShowAll_Click_1(sender As Object, e As EventArgs) Handles btn_PipesShowAll.Click
        For Each node As TreeListNode In TreeList_Pipes.Nodes
            node.Visible = True
        Next
    End Sub

    Private Sub btn_PipesShowCheckedOnly_Click_1(sender As Object, e As EventArgs) Handles btn_PipesShowCheckedOnly.Click
        For Each node As TreeListNode In TreeList_Pipes.Nodes
            If node.Checked Then
                node.Visible = True
            Else
                node.Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sorts names by the integer before the first space rather than as text, so "9    A" comes
    ''' before "12    B" (9 - 12 = -3). If the first token is not a number the conversion throws;
    ''' the exception is caught and e.Result is left as it was.
    ''' </summary>
    Private Sub TreeList_Pipes_CustomColumnSort(sender As Object, e As CustomColumnSortEventArgs) Handles TreeList_Pipes.CustomColumnSort
        If e.Column Is cl_PipeName AndAlso e.NodeValue1 IsNot Nothing AndAlso e.NodeValue2 IsNot Nothing Then
            Try
                Dim Index1 As Integer = CStr(e.NodeValue1).Split(" "c)(0)
                Dim Index2 As Integer = CStr(e.NodeValue2).Split(" "c)(0)
                e.Result = Index1 - Index2
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Applies the same numeric ordering to junction names.
    ''' </summary>
    Private Sub TreeList_Jcts_CustomColumnSort(sender As Object, e As CustomColumnSortEventArgs) Handles TreeList_Jcts.CustomColumnSort
        If e.Column Is cl_JctName AndAlso e.NodeValue1 IsNot Nothing AndAlso e.NodeValue2 IsNot Nothing Then
            Try
                Dim Index1 As Integer = CStr(e.NodeValue1).Split(" "c)(0)
                Dim Index2 As Integer = CStr(e.NodeValue2).Split(" "c)(0)
                e.Result = Index1 - Index2
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Drops the header's inner elements and stretches the caption rectangle to the full width and
    ''' height of the header, keeping the caption's original X and Y.
    ''' </summary>
    Private Sub TreeList_Pipes_CustomDrawColumnHeader(sender As Object, e As CustomDrawColumnHeaderEventArgs) Handles TreeList_Pipes.CustomDrawColumnHeader, TreeList_Jcts.CustomDrawColumnHeader
        Dim hia As HeaderObjectInfoArgs = CType(e.ObjectArgs, ColumnInfo)
        hia.InnerElements.Clear()
        hia.CaptionRect = New Rectangle(hia.CaptionRect.X, hia.CaptionRect.Y, hia.Bounds.Width, hia.Bounds.Height)

    End Sub


    ''' <summary>
    ''' While the match flag is on, every check change is cancelled and a tooltip explains why, so
    ''' labels stay tied to the objects shown on the layer.
    ''' </summary>
    Private Sub TreeList_Pipes_BeforeCheckNode(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CheckNodeEventArgs) Handles TreeList_Jcts.BeforeCheckNode, TreeList_Pipes.BeforeCheckNode
        If CHK_MatchConnectedObjects.Checked Then
            e.CanCheck = False
            ShowTooltip("Show/Hide Labels", "This label cannot be hidden when 'Force Shown Labels To Match Shown Objects' is checked.")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Menu items are matched by Name and forwarded to the toolbar buttons with PerformClick, so
    ''' the menu and the toolbar run the same handlers. The "shown on layer" item highlights the
    ''' rows whose labels are checked.
    ''' </summary>
    Private Sub mPipeSelection_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mPipeSelection.ItemClicked
        Dim Name As String = e.ClickedItem.Name
        If Name = mPipes_All.Name Then
            tb_PipesAll.PerformClick()
        ElseIf Name = mPipes_None.Name Then
            tb_PipesNone.PerformClick()
        ElseIf Name = mPipes_Invert.Name Then
            tb_PipesInvert.PerformClick()
        ElseIf Name = mPipes_Wksp.Name Then
            tb_PipesWorkspace.PerformClick()
        ElseIf Name = mPipes_Special.Name Then
            tb_PipesSpecial.PerformClick()
        ElseIf Name = mPipes_ShownOnLayer.Name Then
            SelectLabelsFromShown(objtypesEnum.objtypePipe)
        End If
    End Sub

    Private Sub mJctSelection_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mJctSelection.ItemClicked
        Dim Name As String = e.ClickedItem.Name
        If Name = mJcts_All.Name Then
            tb_JctsAll.PerformClick()
        ElseIf Name = mJcts_None.Name Then
            tb_JctsNone.PerformClick()
        ElseIf Name = mJcts_Invert.Name Then
            tb_JctsInvert.PerformClick()
        ElseIf Name = mJcts_Wksp.Name Then
            tb_JctsWorkspace.PerformClick()
        ElseIf Name = mJcts_Special.Name Then
            tb_JunctionsSpecial.PerformClick()
        ElseIf Name = mJcts_ShownOnLayer.Name Then
            SelectLabelsFromShown(objtypesEnum.objtypeJct)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the highlight in the chosen tree with its checked rows, including hidden ones. Any
    ''' type other than the pipe type picks the junction tree.
    ''' </summary>
    Private Sub SelectLabelsFromShown(ByVal Type As objtypesEnum)
        Dim treeList As TreeList
        If Type = objtypesEnum.objtypePipe Then
            treeList = TreeList_Pipes
        Else
            treeList = TreeList_Jcts
        End If
        treeList.Selection.Clear()
        For Each node As TreeListNode In treeList.Nodes
            If node.Checked Then treeList.Selection.Add(node)
        Next
    End Sub


    ''' <summary>
    ''' Shows the hint 10 pixels to the right of and 30 pixels above the cursor, with HTML text
    ''' allowed and a beak. AutoHide is off, so the hint stays until HideHint is called.
    ''' </summary>
    Private Sub ShowTooltip(ByVal Title As String, ByVal Tip As String, Optional ByVal Image As Bitmap = Nothing)
        Dim aLocation As Point = Cursor.Position
        aLocation.X += 10
        aLocation.Y -= 30

        ' Specify arguments for the tooltip.
        Dim ttArgs = New DevExpress.Utils.ToolTipControllerShowEventArgs()
        ttArgs.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
        ttArgs.Title = Title
        ttArgs.ToolTip = Tip
        ttArgs.ImageOptions.Image = Image
        ' Show the tooltip.
        ttArgs.ShowBeak = True
        ttArgs.AutoHide = False
        TTController.ShowHint(ttArgs, aLocation)
    End Sub


    ''' <summary>
    ''' The help hint stays up while the mouse hovers and is closed by the matching MouseLeave
    ''' handler.
    ''' </summary>
    Private Sub IMG_ListFromAllScenariosHelp_MouseHover(sender As Object, e As EventArgs) Handles IMG_ListFromAllScenariosHelp.MouseHover
        ShowTooltip("List Pipe && Junction Labels from All Scenarios", "This option allows you to view/edit shown/hidden labels for pipes/junctions from all scenarios, even if they are not present in the active scenario." & vbNewLine & vbNewLine &
                    "NOTE: care should be taken when showing/hiding labels of pipes/junctions not in the active scenario, as changes will not be shown until a scenario with that pipe/junction is loaded and the label is shown on this Layer.")
    End Sub

    Private Sub IMG_ListFromAllScenariosHelp_MouseLeave(sender As Object, e As EventArgs) Handles IMG_ListFromAllScenariosHelp.MouseLeave
        TTController.HideHint()
    End Sub

    Private Sub IMG_LabelMatchHelp_MouseHover(sender As Object, e As EventArgs) Handles IMG_LabelMatchHelp.MouseHover
        ShowTooltip("Force Shown Labels To Match Shown Objects", "When checked, this setting automatically matches shown pipes/junctions (on the Show/Hide && Style panel) to shown labels. This means that labels on this Layer are only shown for pipes/junctions that are also shown on this Layer.")
    End Sub

    Private Sub IMG_LabelMatchHelp_MouseLeave(sender As Object, e As EventArgs) Handles IMG_LabelMatchHelp.MouseLeave
        TTController.HideHint()
    End Sub

    Private Sub tb_PipesShown_Click(sender As Object, e As EventArgs) Handles tb_PipesShown.Click
        SelectLabelsFromShown(objtypesEnum.objtypePipe)
    End Sub

    Private Sub tb_JctsShown_Click(sender As Object, e As EventArgs) Handles tb_JctsShown.Click
        SelectLabelsFromShown(objtypesEnum.objtypeJct)
    End Sub
End Class
