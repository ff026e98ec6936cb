'MODULE TITLE:   Common Controls (graph forms)
'DESCRIPTION:    Control helpers the graph forms share.
Partial Module CommonControls

    ' The first node of Tree whose Tag is TagString; with SearchChildren the nodes below the top
    ' level are searched too. Nothing when no node has that tag.
    Friend Function FindTreeNodebyTag(ByVal Tree As TreeView, ByVal TagString As String, ByVal SearchChildren As Boolean) As TreeNode
        Return FindTreeNodebyTag(Tree.Nodes, TagString, SearchChildren)
    End Function

    Private Function FindTreeNodebyTag(ByVal Nodes As TreeNodeCollection, ByVal TagString As String, ByVal SearchChildren As Boolean) As TreeNode
        For Each Node As TreeNode In Nodes
            If Node.Tag IsNot Nothing AndAlso CStr(Node.Tag) = TagString Then Return Node
            If SearchChildren Then
                Dim Found As TreeNode = FindTreeNodebyTag(Node.Nodes, TagString, True)
                If Found IsNot Nothing Then Return Found
            End If
        Next
        Return Nothing
    End Function

End Module
