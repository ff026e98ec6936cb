Option Strict Off
Option Explicit On

Partial Friend Class AddLossEditForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first node of Tree whose Tag is TagString; with SearchChildren the nodes below the top
    ''' level are searched too. Nothing when no node has that tag.
    ''' </summary>
    Private Function FindTreeNodebyTag(ByVal Tree As TreeView, ByVal TagString As String, ByVal SearchChildren As Boolean) As TreeNode
        Return FindNodeByTag(Tree.Nodes, TagString, SearchChildren)
    End Function

    Private Shared Function FindNodeByTag(ByVal Nodes As TreeNodeCollection, ByVal TagString As String, ByVal SearchChildren As Boolean) As TreeNode
        For Each Node As TreeNode In Nodes
            If Node.Tag IsNot Nothing AndAlso CStr(Node.Tag) = TagString Then Return Node
            If SearchChildren Then
                Dim Found As TreeNode = FindNodeByTag(Node.Nodes, TagString, True)
                If Found IsNot Nothing Then Return Found
            End If
        Next
        Return Nothing
    End Function

End Class
