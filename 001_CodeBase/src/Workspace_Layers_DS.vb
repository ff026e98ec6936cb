' Holds the workspace layer data in four typed tables, each a DataTable subclass paired with a
' DataRow subclass whose properties read and write the columns by name. The constructor creates
' the tables once and adds them to the DataSet, and the read-only properties hand out those same
' instances. Each table overrides NewRowFromBuilder and GetRowType, so every row it creates is of
' its typed row class, whether it comes from NewRow, the Add...Row helpers or Rows.Add with
' values. The Add...Row helpers fill ItemArray in the column order set by the table constructor.
' The Find helpers look rows up by the table's primary key and return Nothing when no row matches.
Option Explicit On

' Typed DataSet of the workspace layers: the layers, each layer's pipe/junction settings, the
' objects on each layer and the combined settings of the visible layers. The table names are
' the keys SaveAllLayers writes and ReadAllLayers reads; the columns are written in table order.
Friend Class Workspace_Layers_DS
    Inherits DataSet

    ''' <summary>
    ''' The enum has one member, and the LayerObjectType column is a plain Integer, so rows accept
    ''' any type value. The annotation checklist looks rows up with objtypesEnum.objtypeAnnotation
    ''' rather than with this enum.
    ''' </summary>
    Friend Enum eLayerObjectType
        Annotation = 4
    End Enum

    Private m_Layer As LayerDataTable
    Private m_LayerSettingPipesJunctions As LayerSettingPipesJunctionsDataTable
    Private m_LayerObject As LayerObjectDataTable
    Private m_LayerSettingPipesJunctionsCombined As LayerSettingPipesJunctionsCombinedDataTable

    Public Sub New()
        MyBase.New()
        DataSetName = "Workspace_Layers_DS"
        m_Layer = New LayerDataTable
        m_LayerSettingPipesJunctions = New LayerSettingPipesJunctionsDataTable
        m_LayerObject = New LayerObjectDataTable
        m_LayerSettingPipesJunctionsCombined = New LayerSettingPipesJunctionsCombinedDataTable
        ' Tables.Add throws if a table of the same name is already in the DataSet, so each table
        ' is created and added exactly once, here. The order of these calls is the order of the
        ' Tables collection.
        Tables.Add(m_Layer)
        Tables.Add(m_LayerSettingPipesJunctions)
        Tables.Add(m_LayerObject)
        Tables.Add(m_LayerSettingPipesJunctionsCombined)
    End Sub

    Friend ReadOnly Property Layer() As LayerDataTable
        Get
            Return m_Layer
        End Get
    End Property

    Friend ReadOnly Property LayerSettingPipesJunctions() As LayerSettingPipesJunctionsDataTable
        Get
            Return m_LayerSettingPipesJunctions
        End Get
    End Property

    Friend ReadOnly Property LayerObject() As LayerObjectDataTable
        Get
            Return m_LayerObject
        End Get
    End Property

    Friend ReadOnly Property LayerSettingPipesJunctionsCombined() As LayerSettingPipesJunctionsCombinedDataTable
        Get
            Return m_LayerSettingPipesJunctionsCombined
        End Get
    End Property

    '----------------------------------------------------------------------------------- Layer
    Friend Class LayerDataTable
        Inherits DataTable
        Implements IEnumerable(Of LayerRow)

        ''' <summary>
        ''' Lets For Each over the table yield LayerRow directly. Cast throws InvalidCastException
        ''' for a row that is not a LayerRow. Every row this table creates goes through
        ''' NewRowFromBuilder below and is a LayerRow, so the cast holds for rows added through the
        ''' table.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator(Of LayerRow) Implements IEnumerable(Of LayerRow).GetEnumerator
            Return System.Linq.Enumerable.Cast(Of LayerRow)(Rows).GetEnumerator()
        End Function

        ''' <summary>
        ''' Non-generic enumeration for code that sees the table as a plain IEnumerable; it yields
        ''' the same rows, untyped.
        ''' </summary>
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        Public Sub New()
            MyBase.New("Layer")
            Columns.Add("LayerID", GetType(Integer))
            Columns.Add("LayerSort", GetType(Integer))
            Columns.Add("LayerCategory", GetType(Integer))
            Columns.Add("LayerName", GetType(String))
            Columns.Add("LayerVisible", GetType(Boolean))
            Columns.Add("LayerEditable", GetType(Boolean))
            ' Setting the key makes LayerID unique and non-null, so adding a second row with the
            ' same LayerID throws ConstraintException. FindByLayerID depends on this key, since
            ' Rows.Find throws MissingPrimaryKeyException on a table without one.
            PrimaryKey = New DataColumn() {Columns("LayerID")}
        End Sub

        Friend Function NewLayerRow() As LayerRow
            Return CType(NewRow(), LayerRow)
        End Function

        Friend Function AddLayerRow(ByVal LayerID As Integer, ByVal LayerSort As Integer, ByVal LayerCategory As Integer, _
                                    ByVal LayerName As String, ByVal LayerVisible As Boolean, ByVal LayerEditable As Boolean) As LayerRow
            Dim row As LayerRow = NewLayerRow()
            ' The values must follow the column order of the constructor. LayerID, LayerSort and
            ' LayerCategory are all Integer, so swapping two of them goes in without error. The
            ' row is still detached here, so the key is checked only when Rows.Add runs.
            row.ItemArray = New Object() {LayerID, LayerSort, LayerCategory, LayerName, LayerVisible, LayerEditable}
            Rows.Add(row)
            Return row
        End Function

        Friend Function FindByLayerID(ByVal LayerID As Integer) As LayerRow
            ' Returns Nothing when no layer has this ID, so callers must test the result before
            ' using it.
            Return CType(Rows.Find(New Object() {LayerID}), LayerRow)
        End Function

        ''' <summary>
        ''' Called by NewRow and by Rows.Add with values. Returning LayerRow here is what lets the
        ''' CType in NewLayerRow and the enumerator's Cast succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New LayerRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(LayerRow)
        End Function
    End Class

    Friend Class LayerRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Friend Property LayerID() As Integer
            Get
                ' CType of DBNull throws InvalidCastException, so reading any property of a row
                ' from NewLayerRow before its column is set fails. AddLayerRow sets all six
                ' columns.
                Return CType(Me("LayerID"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LayerID") = value
            End Set
        End Property

        Friend Property LayerSort() As Integer
            Get
                Return CType(Me("LayerSort"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LayerSort") = value
            End Set
        End Property

        Friend Property LayerCategory() As Integer
            Get
                Return CType(Me("LayerCategory"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LayerCategory") = value
            End Set
        End Property

        Friend Property LayerName() As String
            Get
                Return CType(Me("LayerName"), String)
            End Get
            Set(ByVal value As String)
                Me("LayerName") = value
            End Set
        End Property

        Friend Property LayerVisible() As Boolean
            Get
                Return CType(Me("LayerVisible"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LayerVisible") = value
            End Set
        End Property

        Friend Property LayerEditable() As Boolean
            Get
                Return CType(Me("LayerEditable"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LayerEditable") = value
            End Set
        End Property
    End Class

    '-------------------------------------------------------------- LayerSettingPipesJunctions
    Friend Class LayerSettingPipesJunctionsDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("LayerSettingPipesJunctions")
            Columns.Add("LayerID", GetType(Integer))
            Columns.Add("PipeColor", GetType(Integer))
            Columns.Add("PipeThickness", GetType(Integer))
            Columns.Add("JunctionColor", GetType(Integer))
            Columns.Add("JunctionSize", GetType(Integer))
            ' Keyed on LayerID alone, so a layer has at most one pipe/junction settings row, and a
            ' second add for the same layer throws ConstraintException.
            PrimaryKey = New DataColumn() {Columns("LayerID")}
        End Sub

        Friend Function AddLayerSettingPipesJunctionsRow(ByVal parentLayerRow As LayerRow, ByVal PipeColor As Integer, ByVal PipeThickness As Integer, _
                                                         ByVal JunctionColor As Integer, ByVal JunctionSize As Integer) As LayerSettingPipesJunctionsRow
            Dim row As LayerSettingPipesJunctionsRow = CType(NewRow(), LayerSettingPipesJunctionsRow)
            ' Only the parent's LayerID is copied. No DataRelation or foreign-key constraint ties
            ' this table to Layer, so this row stays if the layer row is removed. A Nothing
            ' parentLayerRow throws NullReferenceException here.
            row.ItemArray = New Object() {parentLayerRow.LayerID, PipeColor, PipeThickness, JunctionColor, JunctionSize}
            Rows.Add(row)
            Return row
        End Function

        Friend Function FindByLayerID(ByVal LayerID As Integer) As LayerSettingPipesJunctionsRow
            Return CType(Rows.Find(New Object() {LayerID}), LayerSettingPipesJunctionsRow)
        End Function

        ''' <summary>
        ''' The CType in AddLayerSettingPipesJunctionsRow depends on this override making NewRow
        ''' return the typed row.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New LayerSettingPipesJunctionsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(LayerSettingPipesJunctionsRow)
        End Function
    End Class

    Friend Class LayerSettingPipesJunctionsRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Friend Property LayerID() As Integer
            Get
                Return CType(Me("LayerID"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LayerID") = value
            End Set
        End Property

        Friend Property PipeColor() As Integer
            Get
                Return CType(Me("PipeColor"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("PipeColor") = value
            End Set
        End Property

        Friend Property PipeThickness() As Integer
            Get
                Return CType(Me("PipeThickness"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("PipeThickness") = value
            End Set
        End Property

        Friend Property JunctionColor() As Integer
            Get
                Return CType(Me("JunctionColor"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("JunctionColor") = value
            End Set
        End Property

        Friend Property JunctionSize() As Integer
            Get
                Return CType(Me("JunctionSize"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("JunctionSize") = value
            End Set
        End Property
    End Class

    '----------------------------------------------------------------------------- LayerObject
    Friend Class LayerObjectDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("LayerObject")
            Columns.Add("LayerID", GetType(Integer))
            Columns.Add("LayerObjectType", GetType(Integer))
            Columns.Add("LayerObjectTag", GetType(Integer))
            Columns.Add("Color", GetType(Integer))
            Columns.Add("Size", GetType(Integer))
            Columns.Add("Visible", GetType(Boolean))
            ' Composite key: one row per object per layer, so the same annotation can carry a
            ' different Visible flag on each layer. Find takes the key values in this column
            ' order.
            PrimaryKey = New DataColumn() {Columns("LayerID"), Columns("LayerObjectType"), Columns("LayerObjectTag")}
        End Sub

        Friend Function NewLayerObjectRow() As LayerObjectRow
            Return CType(NewRow(), LayerObjectRow)
        End Function

        ''' <summary>
        ''' Adds a row that the caller made with NewLayerObjectRow and filled. Rows.Add throws if
        ''' the row already belongs to a table or if its three key values duplicate a row already
        ''' present.
        ''' </summary>
        Friend Sub AddLayerObjectRow(ByVal row As LayerObjectRow)
            Rows.Add(row)
        End Sub

        Friend Function AddLayerObjectRow(ByVal parentLayerRow As LayerRow, ByVal LayerObjectType As Integer, ByVal LayerObjectTag As Integer, _
                                          ByVal Color As Integer, ByVal Size As Integer, ByVal Visible As Boolean) As LayerObjectRow
            Dim row As LayerObjectRow = NewLayerObjectRow()
            ' The values follow the constructor's column order. The three key columns and Color
            ' and Size are all Integer, so an order slip among them is not caught.
            row.ItemArray = New Object() {parentLayerRow.LayerID, LayerObjectType, LayerObjectTag, Color, Size, Visible}
            Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Example: layer 2 and annotation tag 5 give Find({2, objtypeAnnotation, 5}). The
        ''' annotation checklist treats a Nothing result as an annotation with no row on the layer:
        ''' it leaves the item unchecked and does not write back.
        ''' </summary>
        Friend Function FindByLayerIDLayerObjectTypeLayerObjectTag(ByVal LayerID As Integer, ByVal LayerObjectType As Integer, ByVal LayerObjectTag As Integer) As LayerObjectRow
            Return CType(Rows.Find(New Object() {LayerID, LayerObjectType, LayerObjectTag}), LayerObjectRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New LayerObjectRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(LayerObjectRow)
        End Function
    End Class

    Friend Class LayerObjectRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Friend Property LayerID() As Integer
            Get
                Return CType(Me("LayerID"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LayerID") = value
            End Set
        End Property

        Friend Property LayerObjectType() As Integer
            Get
                Return CType(Me("LayerObjectType"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LayerObjectType") = value
            End Set
        End Property

        Friend Property LayerObjectTag() As Integer
            Get
                Return CType(Me("LayerObjectTag"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LayerObjectTag") = value
            End Set
        End Property

        Friend Property Color() As Integer
            Get
                Return CType(Me("Color"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Color") = value
            End Set
        End Property

        Friend Property Size() As Integer
            Get
                Return CType(Me("Size"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Size") = value
            End Set
        End Property

        ''' <summary>
        ''' This is the flag the annotation checklist reads to check an item and writes when the
        ''' user checks or unchecks it.
        ''' </summary>
        Friend Property Visible() As Boolean
            Get
                Return CType(Me("Visible"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Visible") = value
            End Set
        End Property
    End Class

    '------------------------------------------------------ LayerSettingPipesJunctionsCombined
    Friend Class LayerSettingPipesJunctionsCombinedDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("LayerSettingPipesJunctionsCombined")
            Columns.Add("ObjectType", GetType(Integer))
            Columns.Add("ObjectTag", GetType(Integer))
            Columns.Add("Color", GetType(Integer))
            Columns.Add("Size", GetType(Integer))
            ' The key has no LayerID, so each object has at most one combined row however many
            ' layers hold it. Adding a second row for the same ObjectType and ObjectTag throws
            ' ConstraintException.
            PrimaryKey = New DataColumn() {Columns("ObjectType"), Columns("ObjectTag")}
        End Sub

        Friend Function AddLayerSettingPipesJunctionsCombinedRow(ByVal ObjectType As Integer, ByVal ObjectTag As Integer, _
                                                                 ByVal Color As Integer, ByVal Size As Integer) As LayerSettingPipesJunctionsCombinedRow
            Dim row As LayerSettingPipesJunctionsCombinedRow = CType(NewRow(), LayerSettingPipesJunctionsCombinedRow)
            ' Values follow the column order ObjectType, ObjectTag, Color, Size. All four are
            ' Integer, so an order slip is not caught.
            row.ItemArray = New Object() {ObjectType, ObjectTag, Color, Size}
            Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Returns Nothing when the object has no combined row; the key values go in the order
        ''' ObjectType, then ObjectTag.
        ''' </summary>
        Friend Function FindByObjectTypeObjectTag(ByVal ObjectType As Integer, ByVal ObjectTag As Integer) As LayerSettingPipesJunctionsCombinedRow
            Return CType(Rows.Find(New Object() {ObjectType, ObjectTag}), LayerSettingPipesJunctionsCombinedRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New LayerSettingPipesJunctionsCombinedRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(LayerSettingPipesJunctionsCombinedRow)
        End Function
    End Class

    Friend Class LayerSettingPipesJunctionsCombinedRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Friend Property ObjectType() As Integer
            Get
                ' As in the other row classes, reading a column that was never set throws
                ' InvalidCastException from the DBNull conversion.
                Return CType(Me("ObjectType"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ObjectType") = value
            End Set
        End Property

        Friend Property ObjectTag() As Integer
            Get
                Return CType(Me("ObjectTag"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ObjectTag") = value
            End Set
        End Property

        Friend Property Color() As Integer
            Get
                Return CType(Me("Color"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Color") = value
            End Set
        End Property

        Friend Property Size() As Integer
            Get
                Return CType(Me("Size"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Size") = value
            End Set
        End Property
    End Class

End Class
