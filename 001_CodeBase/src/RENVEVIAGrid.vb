''' <summary>
''' The program's grid: the ComponentOne classic flex grid with what the output and input forms
''' add to it. It remembers the cell the mouse went down on, whether the grid is folded
''' (GridCollapsed), borders drawn over chosen cells, a note record (AFTCellDataStruct) in each
''' cell's data, and the cells linked to Excel.
''' </summary>
Public Class RENVEVIAGrid
    Inherits C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

    ''' <summary>
    ''' What a cell's flexcpData holds when a note is attached to it: the note's unique id, 0 or
    ''' less when there is none.
    ''' </summary>
    Public Structure AFTCellDataStruct
        Public NoteId As Integer
    End Structure

    Private Enum BorderSide
        Left
        Top
        Right
        Bottom
    End Enum

    Private Structure BorderMark
        Public Row1 As Integer
        Public Col1 As Integer
        Public Row2 As Integer
        Public Col2 As Integer
        Public Side As BorderSide
        Public Width As Integer
    End Structure

    Private mBorders As New List(Of BorderMark)
    Private mExcelFields As New Dictionary(Of Point, String)
    Private mFormName As String = ""

    ''' <summary>
    ''' Row and column of the cell the mouse last went down on; callers may set them to act as if
    ''' another cell had been clicked.
    ''' </summary>
    Public Property MouseDownRow As Integer
    Public Property MouseDownCol As Integer

    ''' <summary>
    ''' Whether the grid's outline is folded; the forms flip it as they fold and unfold the grid.
    ''' </summary>
    Public Property GridCollapsed As Boolean

    ''' <summary>
    ''' Name of the form the grid was last set up for by InitAFTGrid.
    ''' </summary>
    Public ReadOnly Property FormName As String
        Get
            Return mFormName
        End Get
    End Property

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MouseDownRow = MouseRow
        MouseDownCol = MouseCol
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' Readies the grid for FormName's data. With ClearMarks the borders and Excel links drawn
    ''' for earlier data are dropped.
    ''' </summary>
    Public Sub InitAFTGrid(ByVal FormName As String, ByVal ClearMarks As Boolean)
        mFormName = FormName
        If ClearMarks Then
            mBorders.Clear()
            mExcelFields.Clear()
            Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Puts an empty note record in every cell of the row.
    ''' </summary>
    Public Sub InitCellDataStructForRow(ByVal Row As Integer)
        For c As Integer = 0 To Cols - 1
            Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row, c) = New AFTCellDataStruct
        Next
    End Sub

    ''' <summary>
    ''' Inserts a row at index Row holding Item (tab-separated cells) with empty note records.
    ''' </summary>
    Public Sub AddGridRowAt(ByVal Item As String, ByVal Row As Integer)
        AddItem(Item, Row)
        InitCellDataStructForRow(Row)
    End Sub

#Region "Borders"

    ' A width of 0 or less removes the borders on that side of the cells instead.
    Private Sub AddBorder(ByVal Side As BorderSide, ByVal Row1 As Integer, ByVal Col1 As Integer, ByVal Row2 As Integer, ByVal Col2 As Integer, ByVal Width As Integer)
        Dim m As New BorderMark With {.Row1 = Math.Min(Row1, Row2), .Col1 = Math.Min(Col1, Col2), .Row2 = Math.Max(Row1, Row2),
                                     .Col2 = Math.Max(Col1, Col2), .Side = Side, .Width = Width}
        mBorders.RemoveAll(Function(b) b.Side = m.Side AndAlso b.Row1 = m.Row1 AndAlso b.Col1 = m.Col1 AndAlso b.Row2 = m.Row2 AndAlso b.Col2 = m.Col2)
        If Width > 0 Then mBorders.Add(m)
        Invalidate()
    End Sub

    Public Sub DrawLeftBorder(ByVal Row As Integer, ByVal Col As Integer, ByVal Width As Integer)
        AddBorder(BorderSide.Left, Row, Col, Row, Col, Width)
    End Sub

    Public Sub DrawLeftBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, ByVal Row2 As Integer, ByVal Col2 As Integer, ByVal Width As Integer)
        AddBorder(BorderSide.Left, Row1, Col1, Row2, Col2, Width)
    End Sub

    Public Sub DrawTopBorder(ByVal Row As Integer, ByVal Col As Integer, ByVal Width As Integer)
        AddBorder(BorderSide.Top, Row, Col, Row, Col, Width)
    End Sub

    Public Sub DrawTopBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, ByVal Row2 As Integer, ByVal Col2 As Integer, ByVal Width As Integer)
        AddBorder(BorderSide.Top, Row1, Col1, Row2, Col2, Width)
    End Sub

    Public Sub DrawRightBorder(ByVal Row As Integer, ByVal Col As Integer, ByVal Width As Integer)
        AddBorder(BorderSide.Right, Row, Col, Row, Col, Width)
    End Sub

    Public Sub DrawRightBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, ByVal Row2 As Integer, ByVal Col2 As Integer, ByVal Width As Integer)
        AddBorder(BorderSide.Right, Row1, Col1, Row2, Col2, Width)
    End Sub

    Public Sub DrawBottomBorder(ByVal Row As Integer, ByVal Col As Integer, ByVal Width As Integer)
        AddBorder(BorderSide.Bottom, Row, Col, Row, Col, Width)
    End Sub

    Public Sub DrawBottomBorder(ByVal Row1 As Integer, ByVal Col1 As Integer, ByVal Row2 As Integer, ByVal Col2 As Integer, ByVal Width As Integer)
        AddBorder(BorderSide.Bottom, Row1, Col1, Row2, Col2, Width)
    End Sub

    ''' <summary>
    ''' A frame round the cell: all four sides.
    ''' </summary>
    Public Sub DrawOutlineBorder(ByVal Row As Integer, ByVal Col As Integer, ByVal Width As Integer)
        DrawLeftBorder(Row, Col, Width)
        DrawTopBorder(Row, Col, Width)
        DrawRightBorder(Row, Col, Width)
        DrawBottomBorder(Row, Col, Width)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If mBorders.Count = 0 Then Exit Sub
        For Each m As BorderMark In mBorders
            If m.Row1 < 0 OrElse m.Col1 < 0 OrElse m.Row2 >= Rows OrElse m.Col2 >= Cols Then Continue For
            Dim L As Integer = CInt(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpLeft, m.Row1, m.Col1))
            Dim T As Integer = CInt(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTop, m.Row1, m.Col1))
            Dim R As Integer = CInt(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpLeft, m.Row2, m.Col2)) + CInt(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpWidth, m.Row2, m.Col2)) - 1
            Dim B As Integer = CInt(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTop, m.Row2, m.Col2)) + CInt(Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpHeight, m.Row2, m.Col2)) - 1
            If R < L OrElse B < T Then Continue For
            Using p As New Pen(ForeColor)
                For i As Integer = 0 To m.Width - 1
                    Select Case m.Side
                        Case BorderSide.Left
                            e.Graphics.DrawLine(p, L + i, T, L + i, B)
                        Case BorderSide.Top
                            e.Graphics.DrawLine(p, L, T + i, R, T + i)
                        Case BorderSide.Right
                            e.Graphics.DrawLine(p, R - i, T, R - i, B)
                        Case BorderSide.Bottom
                            e.Graphics.DrawLine(p, L, B - i, R, B - i)
                    End Select
                Next
            End Using
        Next
    End Sub

#End Region

#Region "Excel links"

    ''' <summary>
    ''' Marks the cell as linked to Excel, keeping the text it shows now.
    ''' </summary>
    Public Sub ExcelFieldAdd(ByVal Row As Integer, ByVal Col As Integer)
        mExcelFields(New Point(Col, Row)) = TextMatrix(Row, Col)
    End Sub

    ''' <summary>
    ''' The text the cell showed when it was linked to Excel, or Nothing when it is not linked.
    ''' </summary>
    Public Function ExcelField(ByVal Row As Integer, ByVal Col As Integer) As String
        Dim s As String = Nothing
        If mExcelFields.TryGetValue(New Point(Col, Row), s) Then Return s
        Return Nothing
    End Function

#End Region

End Class
