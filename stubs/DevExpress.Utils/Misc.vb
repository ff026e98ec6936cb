' Stand-in for small DevExpress Utils pieces: menus, key shortcuts, header drawing args, behaviours, graphics cache, sort and filter enums.
Imports System.ComponentModel

Namespace DevExpress.Utils

    Public Class KeyShortcut
        Public Sub New(key As Keys)
            Me.Key = key
        End Sub
        Public ReadOnly Property Key As Keys
    End Class

End Namespace

Namespace DevExpress.Utils.Menu

    Public Class DXMenuItem
        Public Event Click As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(caption As String)
            Me.Caption = caption
        End Sub

        Public Sub New(caption As String, click As EventHandler)
            Me.Caption = caption
            If click IsNot Nothing Then AddHandler Me.Click, click
        End Sub

        Public Property Caption As String = ""
        Public Property Image As Image
        Public Property BeginGroup As Boolean
        Public Property Tag As Object
        Public Property Enabled As Boolean = True

        ''' <summary>Raises Click, as choosing the item in a shown menu does.</summary>
        Public Sub GenerateClickEvent()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class DXMenuCheckItem
        Inherits DXMenuItem
        Public Sub New()
        End Sub
        Public Sub New(caption As String)
            MyBase.New(caption)
        End Sub
        Public Property Checked As Boolean
    End Class

    Public Class DXMenuItemCollection
        Inherits CollectionBase
        Public Function Add(item As DXMenuItem) As Integer
            Return List.Add(item)
        End Function
        Default Public ReadOnly Property Item(index As Integer) As DXMenuItem
            Get
                Return CType(List(index), DXMenuItem)
            End Get
        End Property
    End Class

    Public Class DXSubMenuItem
        Inherits DXMenuItem
        Public Sub New()
        End Sub
        Public Sub New(caption As String)
            MyBase.New(caption)
        End Sub
        Public ReadOnly Property Items As New DXMenuItemCollection

        ''' <summary>The items as a WinForms context menu whose entries raise the items' Click.</summary>
        Public Function ToContextMenuStrip() As ContextMenuStrip
            Dim cms As New ContextMenuStrip
            For Each it As DXMenuItem In Items
                If it.BeginGroup AndAlso cms.Items.Count > 0 Then cms.Items.Add(New ToolStripSeparator)
                Dim mi As New ToolStripMenuItem(it.Caption, it.Image) With {.Enabled = it.Enabled}
                Dim ck = TryCast(it, DXMenuCheckItem)
                If ck IsNot Nothing Then mi.Checked = ck.Checked
                Dim target = it
                AddHandler mi.Click, Sub(s, e)
                                         If ck IsNot Nothing Then ck.Checked = Not ck.Checked
                                         target.GenerateClickEvent()
                                     End Sub
                cms.Items.Add(mi)
            Next
            Return cms
        End Function
    End Class

    Public Class DXPopupMenu
        Inherits DXSubMenuItem
    End Class

End Namespace

Namespace DevExpress.Utils.Drawing

    Public Class HeaderObjectInfoArgs
        Public Property Bounds As Rectangle
        Public Property CaptionRect As Rectangle
        Public Property Caption As String = ""
        Public ReadOnly Property InnerElements As New List(Of Object)
    End Class

    Public Class GraphicsCache
        Public Sub New(g As Graphics)
            Graphics = g
        End Sub
        Public ReadOnly Property Graphics As Graphics
        Public Sub DrawImage(image As Image, location As Point)
            If image IsNot Nothing Then Graphics.DrawImage(image, location)
        End Sub
        Public Sub DrawImage(image As Image, x As Integer, y As Integer)
            If image IsNot Nothing Then Graphics.DrawImage(image, x, y)
        End Sub
        Public Sub DrawImage(image As Image, rect As Rectangle)
            If image IsNot Nothing Then Graphics.DrawImage(image, rect)
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.Behaviors

    ''' <summary>
    ''' It holds and applies no behaviours, unlike the library's BehaviorManager, which attaches
    ''' behaviours to controls.
    ''' </summary>
    Public Class BehaviorManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.Data
    Public Enum ColumnSortOrder
        None
        Ascending
        Descending
    End Enum
End Namespace

Namespace DevExpress.XtraGrid
    Public Enum ColumnFilterMode
        Value
        DisplayText
    End Enum

    Public Enum ColumnSortMode
        [Default]
        Value
        DisplayText
        Custom
    End Enum
End Namespace
