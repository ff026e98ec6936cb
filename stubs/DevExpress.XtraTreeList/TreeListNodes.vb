' Stand-in for DevExpress.XtraTreeList.Nodes: nodes keeping a value per column, each mirrored by a WinForms TreeNode.
Imports DevExpress.XtraTreeList.Columns

Namespace DevExpress.XtraTreeList.Nodes

    Public Class TreeListNode
        Private ReadOnly mValues As New List(Of Object)
        Private mVisible As Boolean = True
        Friend ReadOnly View As New TreeNode
        Friend Owner As TreeList
        Friend ParentInternal As TreeListNode

        ''' <summary>A node outside any tree (Id -1).</summary>
        Public Sub New()
            Me.New(Nothing, -1)
        End Sub

        Friend Sub New(owner As TreeList, id As Integer)
            Me.Owner = owner
            Me.Id = id
            Nodes = New TreeListNodes(owner, Me)
            View.Tag = Me
        End Sub

        Public ReadOnly Property Id As Integer
        Public ReadOnly Property Nodes As TreeListNodes
        Public Property Tag As Object

        Public ReadOnly Property TreeList As TreeList
            Get
                Return Owner
            End Get
        End Property

        Public ReadOnly Property ParentNode As TreeListNode
            Get
                Return ParentInternal
            End Get
        End Property

        ''' <summary>The collection holding this node.</summary>
        Friend ReadOnly Property OwnerNodes As TreeListNodes
            Get
                Return If(ParentInternal IsNot Nothing, ParentInternal.Nodes, Owner.Nodes)
            End Get
        End Property

        Public ReadOnly Property Level As Integer
            Get
                Dim n = 0
                Dim p = ParentInternal
                While p IsNot Nothing
                    n += 1
                    p = p.ParentInternal
                End While
                Return n
            End Get
        End Property

        Public ReadOnly Property HasChildren As Boolean
            Get
                Return Nodes.Count > 0
            End Get
        End Property

        Public ReadOnly Property FirstNode As TreeListNode
            Get
                Return Nodes.FirstNode
            End Get
        End Property

        Public ReadOnly Property LastNode As TreeListNode
            Get
                Return Nodes.LastNode
            End Get
        End Property

        Public ReadOnly Property PrevNode As TreeListNode
            Get
                Dim i = OwnerNodes.IndexOf(Me)
                Return If(i > 0, OwnerNodes(i - 1), Nothing)
            End Get
        End Property

        Public ReadOnly Property NextNode As TreeListNode
            Get
                Dim i = OwnerNodes.IndexOf(Me)
                Return If(i >= 0 AndAlso i < OwnerNodes.Count - 1, OwnerNodes(i + 1), Nothing)
            End Get
        End Property

        Public Property Checked As Boolean
            Get
                Return View.Checked
            End Get
            Set(value As Boolean)
                View.Checked = value
            End Set
        End Property

        ''' <summary>
        ''' Setting Indeterminate leaves the node unchecked in this stub, and reading never gives
        ''' Indeterminate, because the state is only the WinForms TreeNode's Checked flag; the
        ''' DevExpress TreeListNode keeps a third, indeterminate state.
        ''' </summary>
        Public Property CheckState As CheckState
            Get
                Return If(View.Checked, CheckState.Checked, CheckState.Unchecked)
            End Get
            Set(value As CheckState)
                View.Checked = (value = CheckState.Checked)
            End Set
        End Property

        Public Property ImageIndex As Integer
            Get
                Return View.ImageIndex
            End Get
            Set(value As Integer)
                View.ImageIndex = value
            End Set
        End Property

        Public Property SelectImageIndex As Integer
            Get
                Return View.SelectedImageIndex
            End Get
            Set(value As Integer)
                View.SelectedImageIndex = value
            End Set
        End Property

        Public Property StateImageIndex As Integer
            Get
                Return View.StateImageIndex
            End Get
            Set(value As Integer)
                View.StateImageIndex = value
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return View.IsExpanded
            End Get
            Set(value As Boolean)
                If value Then View.Expand() Else View.Collapse()
            End Set
        End Property

        Public Sub ExpandAll()
            View.ExpandAll()
        End Sub

        Public Sub Collapse()
            View.Collapse()
        End Sub

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                If mVisible = value Then Return
                mVisible = value
                OwnerNodes.SyncView()
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return Owner.Selection.Contains(Me)
            End Get
            Set(value As Boolean)
                If value Then Owner.Selection.Add(Me) Else Owner.Selection.UnselectNode(Me)
            End Set
        End Property

        Public ReadOnly Property IsSelected As Boolean
            Get
                Return Selected
            End Get
        End Property

        Public ReadOnly Property Focused As Boolean
            Get
                Return Owner.FocusedNode Is Me
            End Get
        End Property

        ''' <summary>The value slot for a column given as a column, an index or a field name (-1 when unknown).</summary>
        Friend Function SlotOf(column As Object) As Integer
            If column Is Nothing Then Return -1
            If TypeOf column Is TreeListColumn Then Return Owner.Columns.IndexOf(CType(column, TreeListColumn))
            If TypeOf column Is String Then
                Dim c = Owner.Columns.ColumnByFieldName(CStr(column))
                If c Is Nothing Then c = Owner.Columns.ColumnByName(CStr(column))
                Return If(c Is Nothing, -1, Owner.Columns.IndexOf(c))
            End If
            Return CInt(column)
        End Function

        Public Function GetValue(column As Object) As Object
            Dim i = SlotOf(column)
            If i < 0 OrElse i >= mValues.Count Then Return Nothing
            Return mValues(i)
        End Function

        Public Sub SetValue(column As Object, value As Object)
            Dim i = SlotOf(column)
            If i < 0 Then Return
            While mValues.Count <= i
                mValues.Add(Nothing)
            End While
            mValues(i) = value
            UpdateText()
        End Sub

        Default Public Property Item(column As Object) As Object
            Get
                Return GetValue(column)
            End Get
            Set(value As Object)
                SetValue(column, value)
            End Set
        End Property

        Friend Sub SetValues(data As Object)
            mValues.Clear()
            If TypeOf data Is Object() Then
                mValues.AddRange(CType(data, Object()))
            ElseIf data IsNot Nothing Then
                mValues.Add(data)
            End If
            UpdateText()
        End Sub

        Public Function GetDisplayText(column As Object) As String
            Dim i = SlotOf(column)
            Dim v = GetValue(column)
            Dim col As TreeListColumn = If(i >= 0 AndAlso i < Owner.Columns.Count, Owner.Columns(i), Nothing)
            If col IsNot Nothing AndAlso col.ColumnEdit IsNot Nothing Then Return col.ColumnEdit.GetDisplayText(v)
            If v Is Nothing OrElse v Is DBNull.Value Then Return ""
            Return v.ToString()
        End Function

        ''' <summary>The WinForms node shows the visible columns' texts.</summary>
        Friend Sub UpdateText()
            Dim cols = Owner.VisibleColumns()
            Dim t As String
            If cols.Count = 0 Then
                t = If(mValues.Count > 0 AndAlso mValues(0) IsNot Nothing, mValues(0).ToString(), "")
            Else
                t = String.Join("    ", cols.Select(Function(c) GetDisplayText(c)).Where(Function(s) s <> ""))
            End If
            If View.Text <> t Then View.Text = t
        End Sub

        Public Sub Remove()
            OwnerNodes.Remove(Me)
        End Sub
    End Class

    Public Class TreeListNodes
        Implements IEnumerable

        Private ReadOnly mOwner As TreeList
        Private ReadOnly mParent As TreeListNode
        Friend ReadOnly List As New List(Of TreeListNode)

        Friend Sub New(owner As TreeList, parent As TreeListNode)
            mOwner = owner
            mParent = parent
        End Sub

        Public ReadOnly Property ParentNode As TreeListNode
            Get
                Return mParent
            End Get
        End Property

        Public ReadOnly Property TreeList As TreeList
            Get
                Return mOwner
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As TreeListNode
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property FirstNode As TreeListNode
            Get
                Return List.FirstOrDefault()
            End Get
        End Property

        Public ReadOnly Property LastNode As TreeListNode
            Get
                Return List.LastOrDefault()
            End Get
        End Property

        Private ReadOnly Property ViewNodes As TreeNodeCollection
            Get
                Return If(mParent Is Nothing, mOwner.View.Nodes, mParent.View.Nodes)
            End Get
        End Property

        ''' <summary>Adds a node with the values, one per column.</summary>
        Public Function Add(ParamArray nodeData As Object()) As TreeListNode
            Dim n = mOwner.NewNode()
            n.SetValues(nodeData)
            Insert(List.Count, n)
            Return n
        End Function

        Friend Sub Insert(index As Integer, n As TreeListNode)
            n.ParentInternal = mParent
            List.Insert(Math.Max(0, Math.Min(index, List.Count)), n)
            SyncView()
        End Sub

        Public Sub Remove(node As TreeListNode)
            If Not List.Remove(node) Then Return
            node.View.Remove()
            node.ParentInternal = Nothing
            mOwner.NodeRemoved(node)
        End Sub

        Friend Sub Detach(node As TreeListNode)
            List.Remove(node)
            node.View.Remove()
        End Sub

        Public Sub Clear()
            For Each n In List.ToList()
                Remove(n)
            Next
        End Sub

        Public Function IndexOf(node As TreeListNode) As Integer
            Return List.IndexOf(node)
        End Function

        Public Function Contains(node As TreeListNode) As Boolean
            Return List.Contains(node)
        End Function

        ''' <summary>Makes the WinForms nodes match the visible nodes, in order.</summary>
        Friend Sub SyncView()
            Dim wanted = List.Where(Function(n) n.Visible).Select(Function(n) n.View).ToList()
            Dim vn = ViewNodes
            Dim same = vn.Count = wanted.Count
            If same Then
                For i = 0 To wanted.Count - 1
                    If vn(i) IsNot wanted(i) Then same = False : Exit For
                Next
            End If
            If same Then Return
            mOwner.View.BeginUpdate()
            Try
                For Each tn In wanted
                    If tn.TreeView IsNot Nothing OrElse tn.Parent IsNot Nothing Then tn.Remove()
                Next
                For i = vn.Count - 1 To 0 Step -1
                    vn.RemoveAt(i)
                Next
                vn.AddRange(wanted.ToArray())
            Finally
                mOwner.View.EndUpdate()
            End Try
        End Sub

        Friend Sub Sort(comparison As Comparison(Of TreeListNode), recursive As Boolean)
            Dim sorted = List.ToList()
            MergeSort(sorted, comparison)
            List.Clear()
            List.AddRange(sorted)
            SyncView()
            If recursive Then
                For Each n In List
                    n.Nodes.Sort(comparison, True)
                Next
            End If
        End Sub

        Private Shared Sub MergeSort(items As List(Of TreeListNode), comparison As Comparison(Of TreeListNode))
            Dim ordered = items.Select(Function(n, i) New KeyValuePair(Of Integer, TreeListNode)(i, n)).ToList()
            ordered.Sort(Function(a, b)
                             Dim r = comparison(a.Value, b.Value)
                             Return If(r <> 0, r, a.Key.CompareTo(b.Key))
                         End Function)
            items.Clear()
            items.AddRange(ordered.Select(Function(kv) kv.Value))
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToList().GetEnumerator()
        End Function
    End Class

End Namespace
