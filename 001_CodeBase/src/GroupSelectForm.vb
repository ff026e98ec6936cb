' Shows the workspace's groups in a tree and selects or deselects the pipes and junctions of the
' chosen group in the workspace. The Load handler builds the tree, giving each group node the key
' and tag "g" plus its 1-based group index, with "Pipes", "Junctions" and "Subgroups" branches
' beneath it. Choosing a node enables the Select button. The Select handler then climbs to the
' group node, reads the index back out of its tag, and sets each member's Selected flag according
' to the chosen option. Finally it refreshes the workspace diagram and closes the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.DataTable


Friend Class GroupSelectForm
    Inherits System.Windows.Forms.Form

    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
        ' When EXE_Mode is True, errors in this handler are skipped rather than raised.
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        CollapseTree:
        CommonControls.ExpandEntireTree(False, TVW_CurrentGroups)

    End Sub

    Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        CommonControls.ExpandTreeView(True, TVW_CurrentGroups)

    End Sub

    Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ExpandTree:
        CommonControls.ExpandEntireTree(True, TVW_CurrentGroups)

    End Sub

    Private Sub GroupSelectForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Moving the modifier bits down by 16 leaves them in the low bits, in the older
        ' Shift-argument style.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If (eventArgs.Modifiers = System.Windows.Forms.Keys.Control) And (eventArgs.KeyCode = System.Windows.Forms.Keys.K) Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 opens the same help topic as the Help button.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Moves the tree selection up to the root group node, so a click on a pipe, junction or
    ''' subgroup line still acts on the group that holds it.
    ''' </summary>
    Public Sub SelectTopParent()
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim ND As System.Windows.Forms.TreeNode

        ' An empty tree has no node to climb from, so the method leaves at once.
        If TVW_CurrentGroups.Nodes.Count = 0 Then Exit Sub
        ND = TVW_CurrentGroups.SelectedNode

        Do Until (ND.Parent Is Nothing)
            ' Each step reassigns SelectedNode, so AfterSelect runs for every ancestor passed on
            ' the way up.
            TVW_CurrentGroups.SelectedNode = ND.Parent
            ND = ND.Parent
        Loop
        ND = Nothing
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(523)
    End Sub

    Private Sub BTN_Select_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select.Click
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        'determine how many items are in this list. If none then
        '  do nothing

        If TVW_CurrentGroups.Nodes.Count > 0 Then
            ' After this call the selected node is a group node, whose tag has the form "g" plus
            ' the group index.
            SelectTopParent()
            'now we know we have selected at least one group

            Dim key As String

            key = TVW_CurrentGroups.SelectedNode.Tag

            Dim groupID As String
            ' Mid from position 2 drops the leading "g". For example, the tag "g12" gives "12",
            ' which becomes group index 12.
            groupID = Mid(key, 2)

            Dim groupIndex As Integer
            groupIndex = CInteger(groupID, False)

            If OPT_SelectionOptions_SelectTheseOnly.Checked = True Then
                'unselect all objects first
                NoItemsSelected(False)
            End If

            Dim Index As Integer
            Dim ItemNumber As Integer

            Dim j As Integer

            For Index = 1 To MaxPipeIndex
                ItemNumber = PipeObj(Index).Number
                ' A nonzero result means this pipe, found by its Number, belongs to the chosen
                ' group.
                j = WkspGroups.GetObjIndexInGroup(groupIndex, COMPDATA.objtypesEnum.objtypePipe, ItemNumber, True, True)

                If j <> 0 Then
                    ' The Deselect option clears the flag. Both the Add and Select-only options
                    ' set it, and Select-only has already cleared everything before this loop.
                    If OPT_SelectionOptions_DeselectTheseOnly.Checked = True Then
                        PipeObj(Index).Selected = False
                    Else
                        PipeObj(Index).Selected = True
                    End If
                End If
            Next ' Index 

            ' This uses the same membership test and flag rules as the pipe loop, applied to
            ' junctions.
            For Index = 1 To MaxJctIndex
                ItemNumber = JctObj(Index).Number
                j = WkspGroups.GetObjIndexInGroup(groupIndex, COMPDATA.objtypesEnum.objtypeJct, ItemNumber, True, True)

                If j <> 0 Then
                    If OPT_SelectionOptions_DeselectTheseOnly.Checked = True Then
                        JctObj(Index).Selected = False
                    Else
                        JctObj(Index).Selected = True
                    End If
                End If
            Next Index

            ' The Selected flags are all set before the selected arrays are rebuilt and the
            ' diagram is redrawn. Reversing these steps would refresh from stale selection data.
            SetSelectedArrays()
            FORMWorkspace.SelectionWorkspaceUpdate(FORMWorkspace.DiagramWS)

        End If
        ' The form closes even when the tree is empty and nothing was changed.
        Me.Close()
    End Sub

    Private Sub GroupSelectForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        Dim GroupIdxStr As String ' used to make key unique for treeview datastructure

        Dim i As Integer

        SetFonts(Me)

        'populate the treeview
        TVW_CurrentGroups.Nodes.Clear()
        'add all groups in current file to the treeview
        For i = 1 To WkspGroups.NumGroups
            ' The group's 1-based index goes into the key. SelectTopParent and the Select handler
            ' later recover it from the tag.
            Dim grpidxkey As String = "g" & ToSTR(i)
            Dim node1 As System.Windows.Forms.TreeNode = TVW_CurrentGroups.Nodes.Add(grpidxkey, WkspGroups(i).GroupName)
            node1.Tag = grpidxkey

            If WkspGroups(i).NumPipes > 0 Then
                ' A category node ends in "p0", "j0" or "s0". Its children use the same letter
                ' with a count starting at 1. For example, the third pipe of group 2 gets the key
                ' "g2p3", so every key in the tree stays distinct.
                GroupIdxStr = grpidxkey & "p0"
                Dim PipeNodeText As String = "Pipes (" & ToSTR(WkspGroups(i).NumPipes) & ")"
                ' The group node's tag, which equals its key, is passed as the parent key for the
                ' new category node.
                Dim PipeNode As System.Windows.Forms.TreeNode = AddNodeToTreeView(TVW_CurrentGroups, node1.Tag, GroupIdxStr, PipeNodeText, -1, Nothing)

                PipeNode.Tag = GroupIdxStr
                Dim j As Integer
                For j = 1 To WkspGroups(i).NumPipes
                    Dim GroupIdxStr2 As String = grpidxkey & "p" & ToSTR(j)

                    Dim pipeindx As Integer = PipeIndexFromTag(WkspGroups(i).PipeTag(j))
                    ' A positive index means the pipe exists in the model, so its number and name
                    ' are shown. Otherwise the raw stored tag is displayed instead.
                    If pipeindx > 0 Then
                        PipeNodeText = PipeObj(pipeindx).NumberAndName(False, 3, False)
                    Else
                        PipeNodeText = ToSTR(WkspGroups(i).PipeTag(j))
                    End If
                    ' Leaf nodes get a key but no Tag. Their text comes only from the lines above.
                    Dim PipeTagNode As System.Windows.Forms.TreeNode = AddNodeToTreeView(TVW_CurrentGroups, PipeNode.Tag, GroupIdxStr2, PipeNodeText, -1, Nothing)
                Next j

            End If

            If WkspGroups(i).NumJcts > 0 Then
                GroupIdxStr = grpidxkey & "j0"
                Dim JctNodeText As String = "Junctions (" & ToSTR(WkspGroups(i).NumJcts) & ")"
                Dim JctNode As System.Windows.Forms.TreeNode = AddNodeToTreeView(TVW_CurrentGroups, node1.Tag, GroupIdxStr, JctNodeText, -1, Nothing)
                JctNode.Tag = GroupIdxStr
                Dim j As Integer
                For j = 1 To WkspGroups(i).NumJcts
                    Dim GroupIdxStr2 As String = grpidxkey & "j" & ToSTR(j)
                    Dim jctindx As Integer = JctIndexFromTag(WkspGroups(i).JctTag(j))
                    If jctindx > 0 Then
                        JctNodeText = JctObj(jctindx).NumberAndName(False, 1, False)
                    Else
                        JctNodeText = ToSTR(WkspGroups(i).JctTag(j))
                    End If
                    Dim JctTagNode As System.Windows.Forms.TreeNode = AddNodeToTreeView(TVW_CurrentGroups, JctNode.Tag, GroupIdxStr2, JctNodeText, -1, Nothing)
                Next j
            End If

            If WkspGroups(i).NumSubGroups > 0 Then
                GroupIdxStr = grpidxkey & "s0"
                Dim SubGroupNodeText As String = "Subgroups (" & ToSTR(WkspGroups(i).NumSubGroups) & ")"
                Dim SubGroupNode As System.Windows.Forms.TreeNode = AddNodeToTreeView(TVW_CurrentGroups, node1.Tag, GroupIdxStr, SubGroupNodeText, -1, Nothing)
                SubGroupNode.Tag = GroupIdxStr
                Dim j As Integer
                For j = 1 To WkspGroups(i).NumSubGroups
                    Dim GroupIdxStr2 As String = grpidxkey & "s" & ToSTR(j)
                    ' A subgroup is listed by name only. Its members are not expanded here.
                    SubGroupNodeText = WkspGroups(i).SubGroupName(j)
                    Dim SubGroupTagNode As System.Windows.Forms.TreeNode = AddNodeToTreeView(TVW_CurrentGroups, SubGroupNode.Tag, GroupIdxStr2, SubGroupNodeText, -1, Nothing)
                Next j
            End If


        Next i

        ' Select stays disabled until a node is chosen, so the Select handler always runs with a
        ' selected node.
        BTN_Select.Enabled = False
    End Sub


    Private Sub GroupSelectForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub OPT_SelectionOptions_AddItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SelectionOptions_AddItems.CheckedChanged
        ' The & marks the access key. Both captions underline the S, so Alt+S works in every mode.
        BTN_Select.Text = "&Select"
    End Sub

    Private Sub OPT_SelectionOptions_SelectTheseOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SelectionOptions_SelectTheseOnly.CheckedChanged
        BTN_Select.Text = "&Select"
    End Sub

    Private Sub OPT_SelectionOptions_DeselectTheseOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SelectionOptions_DeselectTheseOnly.CheckedChanged
        BTN_Select.Text = "De&select"
    End Sub

    Private Sub TV_CurrentGroups_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_CurrentGroups.NodeMouseClick
        Dim ND As System.Windows.Forms.TreeNode

        ND = e.Node

        ' Expanding a single node is offered only when the clicked node has children. Expanding or
        ' collapsing the whole tree is always allowed.
        If ND.Nodes.Count = 0 Then
            BTN_ExpandTree.Enabled = True
            BTN_ExpandNode.Enabled = False
            BTN_CollapseTree.Enabled = True
        Else
            BTN_ExpandTree.Enabled = True
            BTN_ExpandNode.Enabled = True
            BTN_CollapseTree.Enabled = True
        End If
        ND = Nothing
    End Sub

    Private Sub TVW_CurrentGroups_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_CurrentGroups.AfterSelect
        ' Only Load sets Select back to disabled, so once any node has been chosen the button
        ' stays enabled.
        If TVW_CurrentGroups.SelectedNode Is Nothing = False Then
            BTN_Select.Enabled = True
        End If
    End Sub
End Class
