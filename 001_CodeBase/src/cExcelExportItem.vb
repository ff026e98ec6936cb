''' <summary>
''' Describes one export mapping: which solver object and parameter to read, and where in the
''' workbook to write it. Export passes ObjType, ObjTag and ObjParameter to GetValueAndUnits. It
''' then uses ObjExcelSheet to find or create the worksheet and writes the value and the units to
''' the two cell addresses.
''' </summary>
Friend Class cExcelExportItem

    Private _Apply As Boolean

    Friend Property Apply() As Boolean
        Get
            Return _Apply
        End Get
        Set(ByVal value As Boolean)
            _Apply = value
        End Set
    End Property

    Private _ObjType As ExcelForm.ObjTypeEnum
    Friend Property ObjType() As ExcelForm.ObjTypeEnum
        Get
            Return _ObjType
        End Get
        Set(ByVal value As ExcelForm.ObjTypeEnum)
            _ObjType = value
        End Set
    End Property

    Private _ObjTag As Integer
    ''' <summary>
    ''' Tag of the object; GetValueAndUnits turns it into a pipe or junction index before calling
    ''' the solver getters.
    ''' </summary>
    Friend Property ObjTag() As Integer
        Get
            Return _ObjTag
        End Get
        Set(ByVal value As Integer)
            _ObjTag = value
        End Set
    End Property

    Private _ObjParameter As Integer
    ''' <summary>
    ''' Matched against ParamID in the display-order table; an ID with no match falls back to the
    ''' first entry's units.
    ''' </summary>
    Friend Property ObjParameter() As Integer
        Get
            Return _ObjParameter
        End Get
        Set(ByVal value As Integer)
            _ObjParameter = value
        End Set
    End Property

    Private _ObjExcelSheet As String
    Friend Property ObjExcelSheet() As String
        Get
            Return _ObjExcelSheet
        End Get
        Set(ByVal value As String)
            _ObjExcelSheet = value
        End Set
    End Property

    Private _ObjExcelValueCell As String
    ''' <summary>
    ''' Passed directly to Range, so it must be an address Excel accepts, such as "B3".
    ''' </summary>
    Friend Property ObjExcelValueCell() As String
        Get
            Return _ObjExcelValueCell
        End Get
        Set(ByVal value As String)
            _ObjExcelValueCell = value
        End Set
    End Property

    Private _ObjExcelUnitsCell As String
    Friend Property ObjExcelUnitsCell() As String
        Get
            Return _ObjExcelUnitsCell
        End Get
        Set(ByVal value As String)
            _ObjExcelUnitsCell = value
        End Set
    End Property
    Private _GridRow As Integer
    Friend Property GridRow() As Integer
        Get
            Return _GridRow
        End Get
        Set(ByVal value As Integer)
            _GridRow = value
        End Set
    End Property
End Class
