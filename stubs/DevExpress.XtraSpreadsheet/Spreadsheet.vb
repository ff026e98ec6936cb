' Stand-in for DevExpress.XtraSpreadsheet.SpreadsheetControl: a grid of the active worksheet's cells with its zoom, column width and row height.
Namespace DevExpress.Spreadsheet

    ''' <summary>
    ''' Imitates the DevExpress spreadsheet with a DataGridView of fixed 26 columns and 100 rows.
    ''' Its sizes come from the first worksheet's default column width, default row height and zoom,
    ''' whereas DevExpress draws its own sheet of far more cells.
    ''' </summary>
    Public Class WorksheetView
        Private ReadOnly mSheet As Worksheet
        Private mZoom As Integer = 100
        Friend Sub New(sheet As Worksheet)
            mSheet = sheet
        End Sub
        ''' <summary>The zoom in percent.</summary>
        Public Property Zoom As Integer
            Get
                Return mZoom
            End Get
            Set(value As Integer)
                mZoom = Math.Max(10, Math.Min(400, value))
                mSheet.Changed()
            End Set
        End Property
    End Class

    Public Class Worksheet
        Private mColWidth As Double = 64
        Private mRowHeight As Double = 20
        Friend Owner As IWorkbook

        Public Sub New(name As String)
            Me.Name = name
            ActiveView = New WorksheetView(Me)
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property ActiveView As WorksheetView

        Public Property DefaultColumnWidthInPixels As Double
            Get
                Return mColWidth
            End Get
            Set(value As Double)
                mColWidth = value
                Changed()
            End Set
        End Property

        Public Property DefaultRowHeight As Double
            Get
                Return mRowHeight
            End Get
            Set(value As Double)
                mRowHeight = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.SheetChanged(Me)
        End Sub
    End Class

    Public Class WorksheetCollection
        Inherits List(Of Worksheet)
    End Class

    Public Interface IWorkbook
        ReadOnly Property Worksheets As WorksheetCollection
        Sub SheetChanged(sheet As Worksheet)
    End Interface

End Namespace

Namespace DevExpress.XtraSpreadsheet

    Public Class SpreadsheetDocument
        Implements Spreadsheet.IWorkbook
        Private ReadOnly mOwner As SpreadsheetControl
        Friend Sub New(owner As SpreadsheetControl)
            mOwner = owner
            Dim s As New Spreadsheet.Worksheet("Sheet1") With {.Owner = Me}
            Worksheets.Add(s)
        End Sub
        Public ReadOnly Property Worksheets As New Spreadsheet.WorksheetCollection Implements Spreadsheet.IWorkbook.Worksheets
        Private Sub SheetChanged(sheet As Spreadsheet.Worksheet) Implements Spreadsheet.IWorkbook.SheetChanged
            mOwner.ApplySheet()
        End Sub
    End Class

    Public Class SpreadsheetControl
        Inherits DataGridView

        Public Sub New()
            Document = New SpreadsheetDocument(Me)
            ' The grid never grows past this fixed size here, and its cells are plain grid cells
            ' that hold no formulas.
            ColumnCount = 26
            RowCount = 100
            For i = 0 To 25
                Columns(i).HeaderText = ChrW(AscW("A"c) + i)
                Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ApplySheet()
        End Sub

        Public ReadOnly Property Document As SpreadsheetDocument

        ''' <summary>Sizes columns and rows from the first sheet's defaults and zoom.</summary>
        Friend Sub ApplySheet()
            If Document Is Nothing OrElse Document.Worksheets.Count = 0 Then Return
            Dim s = Document.Worksheets(0)
            Dim z = s.ActiveView.Zoom / 100.0
            For Each c As DataGridViewColumn In Columns
                c.Width = Math.Max(5, CInt(s.DefaultColumnWidthInPixels * z))
            Next
            RowTemplate.Height = Math.Max(5, CInt(s.DefaultRowHeight * z))
            For Each r As DataGridViewRow In Rows
                r.Height = RowTemplate.Height
            Next
        End Sub
    End Class

End Namespace
