' Stand-in for the DevExpress XtraTreeList columns, nodes, options, enums and event args.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

Namespace DevExpress.XtraTreeList

    Public Enum DefaultNodeCheckBoxStyle
        [Default]
        Check
        Radio
    End Enum

    Public Enum NodeCheckBoxStyle
        [Default]
        None
        Check
        Radio
    End Enum

    Public Enum DrawFocusRectStyle
        None
        CellFocus
        RowFocus
        RowFullFocus
    End Enum

    Public Enum ShowButtonModeEnum
        [Default]
        ShowAlways
        ShowForFocusedCell
        ShowForFocusedRow
        ShowOnlyInEditor
    End Enum

    Public Enum DragNodesMode
        None
        [Single]
        Multiple
    End Enum

    Public Enum ShowFilterPanelMode
        [Default]
        ShowAlways
        Never
    End Enum

    ''' <summary>
    ''' This stub's enum lists only some of the hit kinds that the DevExpress TreeList HitInfoType
    ''' defines, so hit tests here can report no other kinds.
    ''' </summary>
    Public Enum HitInfoType
        None
        Cell
        Column
        Indicator
        Button
        StateImage
        SelectImage
        Empty
        ColumnPanel
        NodeCheckBox
    End Enum

    Public Enum LineStyle
        None
        Percent50
        Solid
        Dark
        Light
    End Enum

    Public Enum RowImagesShowMode
        [Default]
        InCell
        InIndent
        SeparateColumn
    End Enum

    Public Enum ShowBandsMode
        [Default]
        [True]
        [False]
    End Enum

    Public Class TreeListHitInfo
        Public Property Node As TreeListNode
        Public Property Column As TreeListColumn
        Public Property HitInfoType As HitInfoType
        Public Property MousePoint As Point
    End Class

    Public Class NodeEventArgs
        Inherits EventArgs
        Public Sub New(node As TreeListNode)
            Me.Node = node
        End Sub
        Public ReadOnly Property Node As TreeListNode
    End Class

    Public Class NodeChangedEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode)
            MyBase.New(node)
        End Sub
    End Class

    Public Class FocusedNodeChangedEventArgs
        Inherits NodeEventArgs
        Public Sub New(oldNode As TreeListNode, node As TreeListNode)
            MyBase.New(node)
            Me.OldNode = oldNode
        End Sub
        Public ReadOnly Property OldNode As TreeListNode
    End Class

    Public Class BeforeFocusNodeEventArgs
        Inherits FocusedNodeChangedEventArgs
        Public Sub New(oldNode As TreeListNode, node As TreeListNode)
            MyBase.New(oldNode, node)
        End Sub
        Public Property CanFocus As Boolean = True
    End Class

    Public Class CheckNodeEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode, prevState As CheckState, state As CheckState)
            MyBase.New(node)
            Me.PrevState = prevState
            Me.State = state
        End Sub
        Public ReadOnly Property PrevState As CheckState
        Public Property State As CheckState
        Public Property CanCheck As Boolean = True
    End Class

    Public Class CellValueChangedEventArgs
        Inherits NodeEventArgs
        Public Sub New(column As TreeListColumn, node As TreeListNode, value As Object)
            MyBase.New(node)
            Me.Column = column
            Me.Value = value
        End Sub
        Public Sub New(column As TreeListColumn, node As TreeListNode, value As Object, fromEditor As Boolean)
            Me.New(column, node, value)
            Me.FromEditor = fromEditor
        End Sub
        Public ReadOnly Property Column As TreeListColumn
        Public Property Value As Object
        Public ReadOnly Property FromEditor As Boolean
    End Class

    Public Class FocusedColumnChangedEventArgs
        Inherits EventArgs
        Public Sub New(oldColumn As TreeListColumn, column As TreeListColumn)
            Me.OldColumn = oldColumn
            Me.Column = column
        End Sub
        Public ReadOnly Property OldColumn As TreeListColumn
        Public ReadOnly Property Column As TreeListColumn
    End Class

    Public Class GetCustomNodeCellStyleEventArgs
        Inherits NodeEventArgs
        Public Sub New(column As TreeListColumn, node As TreeListNode, appearance As AppearanceObject)
            MyBase.New(node)
            Me.Column = column
            Me.Appearance = appearance
        End Sub
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property Appearance As AppearanceObject
    End Class

    Public Class CustomDrawEventArgs
        Inherits EventArgs
        Public Sub New(cache As GraphicsCache, bounds As Rectangle, appearance As AppearanceObject)
            Me.Cache = cache
            Me.Bounds = bounds
            Me.Appearance = appearance
        End Sub
        Public ReadOnly Property Cache As GraphicsCache
        Public ReadOnly Property Graphics As Graphics
            Get
                Return Cache.Graphics
            End Get
        End Property
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Appearance As AppearanceObject
        Public Property Handled As Boolean
    End Class

    Public Class CustomDrawNodeCellEventArgs
        Inherits CustomDrawEventArgs
        Public Sub New(cache As GraphicsCache, bounds As Rectangle, appearance As AppearanceObject, node As TreeListNode, column As TreeListColumn, cellText As String)
            MyBase.New(cache, bounds, appearance)
            Me.Node = node
            Me.Column = column
            Me.CellText = cellText
        End Sub
        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property Column As TreeListColumn
        Public Property CellText As String
        Public ReadOnly Property CellValue As Object
            Get
                Return Node.GetValue(Column)
            End Get
        End Property
    End Class

    Public Class CustomDrawNodeCheckBoxEventArgs
        Inherits CustomDrawEventArgs
        Public Sub New(cache As GraphicsCache, bounds As Rectangle, appearance As AppearanceObject, node As TreeListNode)
            MyBase.New(cache, bounds, appearance)
            Me.Node = node
        End Sub
        Public ReadOnly Property Node As TreeListNode
    End Class

    Public Class CustomDrawNodeIndicatorEventArgs
        Inherits CustomDrawEventArgs
        Public Sub New(cache As GraphicsCache, bounds As Rectangle, appearance As AppearanceObject, node As TreeListNode)
            MyBase.New(cache, bounds, appearance)
            Me.Node = node
        End Sub
        Public ReadOnly Property Node As TreeListNode
        Public Property ImageIndex As Integer = -1
    End Class

    Public Class CustomDrawColumnHeaderEventArgs
        Inherits CustomDrawEventArgs
        Public Sub New(cache As GraphicsCache, bounds As Rectangle, appearance As AppearanceObject, column As TreeListColumn, info As ViewInfo.ColumnInfo)
            MyBase.New(cache, bounds, appearance)
            Me.Column = column
            ObjectArgs = info
        End Sub
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property ObjectArgs As HeaderObjectInfoArgs
    End Class

    Public Class CustomColumnSortEventArgs
        Inherits EventArgs
        Public Sub New(column As TreeListColumn, node1 As TreeListNode, node2 As TreeListNode, value1 As Object, value2 As Object)
            Me.Column = column
            Me.Node1 = node1
            Me.Node2 = node2
            NodeValue1 = value1
            NodeValue2 = value2
        End Sub
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property Node1 As TreeListNode
        Public ReadOnly Property Node2 As TreeListNode
        Public ReadOnly Property NodeValue1 As Object
        Public ReadOnly Property NodeValue2 As Object
        Public Property Result As Integer
    End Class

    Public Class CalcNodeDragImageIndexEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode, pt As Point)
            MyBase.New(node)
            PtClient = pt
        End Sub
        Public ReadOnly Property PtClient As Point
        Public Property ImageIndex As Integer = -1
    End Class

    Public Class GetPreviewTextEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode)
            MyBase.New(node)
        End Sub
        Public Property PreviewText As String = ""
    End Class

    Public Class TreeListCellToolTipInfo
        Public Sub New(node As TreeListNode, column As TreeListColumn, [object] As Object)
            Me.Node = node
            Me.Column = column
            Me.Object = [object]
        End Sub
        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property [Object] As Object
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o = TryCast(obj, TreeListCellToolTipInfo)
            Return o IsNot Nothing AndAlso o.Node Is Node AndAlso o.Column Is Column
        End Function
        Public Overrides Function GetHashCode() As Integer
            Return If(Node Is Nothing, 0, Node.GetHashCode()) Xor If(Column Is Nothing, 0, Column.GetHashCode())
        End Function
    End Class

    Public Delegate Sub NodeEventHandler(sender As Object, e As NodeEventArgs)
    Public Delegate Sub NodeChangedEventHandler(sender As Object, e As NodeChangedEventArgs)
    Public Delegate Sub FocusedNodeChangedEventHandler(sender As Object, e As FocusedNodeChangedEventArgs)
    Public Delegate Sub BeforeFocusNodeEventHandler(sender As Object, e As BeforeFocusNodeEventArgs)
    Public Delegate Sub CheckNodeEventHandler(sender As Object, e As CheckNodeEventArgs)
    Public Delegate Sub CellValueChangedEventHandler(sender As Object, e As CellValueChangedEventArgs)
    Public Delegate Sub FocusedColumnChangedEventHandler(sender As Object, e As FocusedColumnChangedEventArgs)
    Public Delegate Sub GetCustomNodeCellStyleEventHandler(sender As Object, e As GetCustomNodeCellStyleEventArgs)
    Public Delegate Sub CustomDrawNodeCellEventHandler(sender As Object, e As CustomDrawNodeCellEventArgs)
    Public Delegate Sub CustomDrawNodeCheckBoxEventHandler(sender As Object, e As CustomDrawNodeCheckBoxEventArgs)
    Public Delegate Sub CustomDrawNodeIndicatorEventHandler(sender As Object, e As CustomDrawNodeIndicatorEventArgs)
    Public Delegate Sub CustomDrawColumnHeaderEventHandler(sender As Object, e As CustomDrawColumnHeaderEventArgs)
    Public Delegate Sub CustomColumnSortEventHandler(sender As Object, e As CustomColumnSortEventArgs)
    Public Delegate Sub CalcNodeDragImageIndexEventHandler(sender As Object, e As CalcNodeDragImageIndexEventArgs)
    Public Delegate Sub GetPreviewTextEventHandler(sender As Object, e As GetPreviewTextEventArgs)

    Public Class TreeListOptionsView
        Public Property AutoWidth As Boolean = True
        Public Property CheckBoxStyle As DefaultNodeCheckBoxStyle
        Public Property RootCheckBoxStyle As NodeCheckBoxStyle
        Public Property FocusRectStyle As DrawFocusRectStyle = DrawFocusRectStyle.CellFocus
        Public Property RowImagesShowMode As RowImagesShowMode
        Public Property ShowBandsMode As ShowBandsMode
        Public Property ShowButtons As Boolean = True
        Public Property ShowColumns As Boolean = True
        Public Property ShowCheckBoxes As Boolean
        Public Property ShowFilterPanelMode As ShowFilterPanelMode
        Public Property ShowHierarchyIndentationLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowHorzLines As Boolean = True
        Public Property ShowVertLines As Boolean = True
        Public Property ShowIndicator As Boolean = True
        Public Property ShowRoot As Boolean = True
        Public Property ShowTreeLines As DefaultBoolean = DefaultBoolean.Default
        Public Property TreeLineStyle As LineStyle = LineStyle.Percent50
    End Class

    Public Class TreeListOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True
        Public Property EnableNodeMenu As Boolean = True
        Public Property ShowAutoFilterRowItem As Boolean = True
        Public Property ShowExpandCollapseItems As Boolean = True
    End Class

    Public Class TreeListOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property EnableAppearanceHotTrackedRow As DefaultBoolean = DefaultBoolean.Default
        Public Property MultiSelect As Boolean
        Public Property UseIndicatorForSelection As Boolean
    End Class

    Public Class TreeListOptionsCustomization
        Public Property AllowBandMoving As Boolean = True
        Public Property AllowBandResizing As Boolean = True
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowColumnResizing As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowSort As Boolean = True
    End Class

    Public Class TreeListOptionsFilter
        Public Property AllowAutoFilterConditionChange As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowFilterEditor As Boolean = True
        Public Property AllowMRUFilterList As Boolean = True
    End Class

    Public Class TreeListOptionsLayout
        Public Property AddNewColumns As Boolean = True
    End Class

    Public Class TreeListOptionsBehavior
        Public Property AllowExpandOnDblClick As Boolean = True
        Public Property AutoNodeHeight As Boolean = True
        Public Property PopulateServiceColumns As Boolean
        Public Property ResizeNodes As Boolean = True
        Public Property Editable As Boolean = True
    End Class

    Public Class TreeListOptionsFind
        Public Property AllowFindPanel As Boolean
    End Class

    Public Class TreeListOptionsClipboard
        Public Property AllowCopy As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class TreeListOptionsDragAndDrop
        Public Property DragNodesMode As DragNodesMode
    End Class

    Public Class TreeListAppearanceCollection
        Public ReadOnly Property Row As New AppearanceObject
        Public ReadOnly Property FocusedRow As New AppearanceObject
        Public ReadOnly Property SelectedRow As New AppearanceObject
        Public ReadOnly Property HideSelectionRow As New AppearanceObject
        Public ReadOnly Property HorzLine As New AppearanceObject
        Public ReadOnly Property VertLine As New AppearanceObject
        Public ReadOnly Property HeaderPanel As New AppearanceObject
        Public ReadOnly Property FocusedCell As New AppearanceObject
        Public ReadOnly Property Empty As New AppearanceObject
    End Class

    ''' <summary>The tree's selected nodes.</summary>
    Public Class TreeListMultiSelection
        Implements IEnumerable
        Private ReadOnly mOwner As TreeList
        Private ReadOnly mList As New List(Of TreeListNode)

        Friend Sub New(owner As TreeList)
            mOwner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As TreeListNode
            Get
                Return mList(index)
            End Get
        End Property

        Public Sub Add(node As TreeListNode)
            If node Is Nothing OrElse mList.Contains(node) Then Return
            If Not mOwner.OptionsSelection.MultiSelect Then mList.Clear()
            mList.Add(node)
            mOwner.OnSelectionChangedInternal()
        End Sub

        Public Sub SelectNode(node As TreeListNode)
            Add(node)
        End Sub

        Public Sub UnselectNode(node As TreeListNode)
            If mList.Remove(node) Then mOwner.OnSelectionChangedInternal()
        End Sub

        Public Sub Clear()
            If mList.Count = 0 Then Return
            mList.Clear()
            mOwner.OnSelectionChangedInternal()
        End Sub

        Public Sub UnselectAll()
            Clear()
        End Sub

        Public Function Contains(node As TreeListNode) As Boolean
            Return mList.Contains(node)
        End Function

        Friend Sub SetOnly(node As TreeListNode)
            If mList.Count = 1 AndAlso mList(0) Is node Then Return
            mList.Clear()
            If node IsNot Nothing Then mList.Add(node)
            mOwner.OnSelectionChangedInternal()
        End Sub

        Friend Sub RemoveQuiet(node As TreeListNode)
            mList.Remove(node)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.ToList().GetEnumerator()
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.ViewInfo

    Public Class ColumnInfo
        Inherits HeaderObjectInfoArgs
        Public Property Column As TreeListColumn
    End Class

    Public Class CellInfo
        Public Property Bounds As Rectangle
        Public Property Column As TreeListColumn
    End Class

    Public Class RowInfo
        Public Property Node As TreeListNode
        Public Property Bounds As Rectangle
        Public ReadOnly Property Cells As New List(Of CellInfo)
    End Class

    Public Class ViewRects
        Public Property BandPanel As Rectangle
        Public Property ColumnPanel As Rectangle
        Public Property Rows As Rectangle
    End Class

    Public Class RowInfoCollection
        Inherits List(Of RowInfo)
        ''' <summary>The row at a place on screen (Nothing when there is none).</summary>
        Default Public Shadows ReadOnly Property Item(index As Integer) As RowInfo
            Get
                If index < 0 OrElse index >= Count Then Return Nothing
                Return MyBase.Item(index)
            End Get
        End Property
        ''' <summary>The row showing a node (Nothing when it is not on screen).</summary>
        Default Public Shadows ReadOnly Property Item(node As TreeListNode) As RowInfo
            Get
                Return Me.FirstOrDefault(Function(r) r.Node Is node)
            End Get
        End Property
    End Class

    ''' <summary>Where the tree shows its rows and cells now.</summary>
    Public Class TreeListViewInfo
        Public Property PaintAppearance As TreeListAppearanceCollection
        Public ReadOnly Property RowsInfo As New RowInfoCollection
        Public ReadOnly Property ViewRects As New ViewRects
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Columns

    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property AllowMove As Boolean = True
        Public Property AllowMoveToCustomizationForm As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property AllowSort As Boolean = True
        Public Property FixedWidth As Boolean
        Public Property [ReadOnly] As Boolean
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property ShowInExpressionEditor As Boolean = True
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowAutoFilter As Boolean = True
        Public Property AllowFilter As Boolean = True
    End Class

    Public Class TreeListColumn
        Inherits Component

        Private mVisible As Boolean
        Private mVisibleIndex As Integer = -1
        Private mWidth As Integer = 75
        Private mCaption As String = ""
        Friend Owner As TreeList

        Public Property Name As String = ""
        Public Property FieldName As String = ""
        Public Property MinWidth As Integer = 20
        Public Property MaxWidth As Integer
        Public Property ColumnEdit As RepositoryItem
        Public Property UnboundDataType As Type
        Public Property ToolTip As String = ""
        Public Property SortMode As XtraGrid.ColumnSortMode
        Public Property SortOrder As Data.ColumnSortOrder
        Public Property FilterMode As XtraGrid.ColumnFilterMode
        Public Property ShowButtonMode As ShowButtonModeEnum
        Public Property Tag As Object
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property AppearanceCell As New AppearanceObject

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                If mVisible = value Then Return
                mVisible = value
                If value AndAlso mVisibleIndex < 0 AndAlso Owner IsNot Nothing Then
                    mVisibleIndex = Owner.Columns.Cast(Of TreeListColumn)().Count(Function(c) c.mVisible AndAlso c IsNot Me)
                End If
                If Not value Then mVisibleIndex = -1
                Changed()
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return mVisibleIndex
            End Get
            Set(value As Integer)
                mVisibleIndex = value
                mVisible = value >= 0
                Changed()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(value As Integer)
                mWidth = Math.Max(MinWidth, value)
                If MaxWidth > 0 Then mWidth = Math.Min(MaxWidth, mWidth)
                Changed()
            End Set
        End Property

        Public ReadOnly Property VisibleWidth As Integer
            Get
                Return If(mVisible, mWidth, 0)
            End Get
        End Property

        Public ReadOnly Property AbsoluteIndex As Integer
            Get
                Return If(Owner Is Nothing, -1, Owner.Columns.IndexOf(Me))
            End Get
        End Property

        Public ReadOnly Property TreeList As TreeList
            Get
                Return Owner
            End Get
        End Property

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.LayoutChanged()
        End Sub
    End Class

    Public Class TreeListColumnCollection
        Implements IEnumerable
        Private ReadOnly mOwner As TreeList
        Private ReadOnly mList As New List(Of TreeListColumn)

        Friend Sub New(owner As TreeList)
            mOwner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As TreeListColumn
            Get
                Return mList(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(fieldName As String) As TreeListColumn
            Get
                Return ColumnByFieldName(fieldName)
            End Get
        End Property

        Public Function ColumnByFieldName(fieldName As String) As TreeListColumn
            Return mList.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function ColumnByName(name As String) As TreeListColumn
            Return mList.FirstOrDefault(Function(c) c.Name = name)
        End Function

        Public Function Add() As TreeListColumn
            Dim c As New TreeListColumn
            Add(c)
            Return c
        End Function

        Public Sub Add(column As TreeListColumn)
            If mList.Contains(column) Then Return
            column.Owner = mOwner
            mList.Add(column)
            mOwner.LayoutChanged()
        End Sub

        Public Sub AddRange(columns As TreeListColumn())
            For Each c In columns
                If Not mList.Contains(c) Then
                    c.Owner = mOwner
                    mList.Add(c)
                End If
            Next
            mOwner.LayoutChanged()
        End Sub

        Public Function AddVisible(fieldName As String) As TreeListColumn
            Return AddVisible(fieldName, fieldName)
        End Function

        Public Function AddVisible(fieldName As String, caption As String) As TreeListColumn
            Dim c As New TreeListColumn With {.FieldName = fieldName, .Caption = caption, .Name = fieldName}
            Add(c)
            c.Visible = True
            Return c
        End Function

        Public Sub Remove(column As TreeListColumn)
            If mList.Remove(column) Then
                column.Owner = Nothing
                mOwner.LayoutChanged()
            End If
        End Sub

        Public Sub Clear()
            For Each c In mList
                c.Owner = Nothing
            Next
            mList.Clear()
            mOwner.LayoutChanged()
        End Sub

        Public Function IndexOf(column As TreeListColumn) As Integer
            Return mList.IndexOf(column)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.ToList().GetEnumerator()
        End Function
    End Class

End Namespace
