' Stand-in for the Excel COM interop (Microsoft.Office.Interop.Excel): workbooks, sheets and cells held in memory; .xlsx files read and written through MiniExcel, .csv as text.
Imports System.IO
Imports System.Runtime.InteropServices
Imports MiniExcelLibs

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlFileFormat
        xlCSV = 6
        xlOpenXMLWorkbook = 51
        xlWorkbookNormal = -4143
    End Enum

    ''' <summary>An Excel session: its open workbooks.</summary>
    Public Class Application

        Private ReadOnly mWorkbooks As Workbooks

        Public Sub New()
            mWorkbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return mWorkbooks
            End Get
        End Property

        ''' <summary>
        ''' DisplayAlerts and Visible are only stored, and nothing here reads them, so no window
        ''' opens and no prompt appears. Excel, with DisplayAlerts True, asks before SaveAs
        ''' overwrites a file.
        ''' </summary>
        Public Property DisplayAlerts As Boolean = True
        Public Property Visible As Boolean

        ''' <summary>Ends the session: every workbook is closed without saving.</summary>
        Public Sub Quit()
            For Each wb As Workbook In mWorkbooks.List.ToArray()
                wb.Close(False)
            Next
        End Sub
    End Class

    Public Class Workbooks
        Implements IEnumerable

        Private ReadOnly mApp As Application
        Friend ReadOnly List As New List(Of Workbook)

        Friend Sub New(app As Application)
            mApp = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As Workbook
            Get
                If TypeOf index Is String Then
                    Dim wb As Workbook = List.FirstOrDefault(Function(w) String.Equals(w.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If wb Is Nothing Then Throw New COMException("Workbook not found: " & CStr(index))
                    Return wb
                End If
                Return List(CInt(index) - 1)
            End Get
        End Property

        ''' <summary>A new workbook with one empty sheet.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            Dim wb As New Workbook(mApp, "")
            wb.Worksheets.AddSheet("Sheet1")
            List.Add(wb)
            Return wb
        End Function

        ''' <summary>Reads a workbook file (.xlsx, .xlsm or .csv) into memory.</summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing,
                             Optional IgnoreReadOnlyRecommended As Object = Nothing, Optional Origin As Object = Nothing, Optional Delimiter As Object = Nothing,
                             Optional Editable As Object = Nothing, Optional Notify As Object = Nothing, Optional Converter As Object = Nothing,
                             Optional AddToMru As Object = Nothing, Optional Local As Object = Nothing, Optional CorruptLoad As Object = Nothing) As Workbook
            ' Of the optional arguments only ReadOnly is read; Password, Format, Delimiter and the
            ' rest are ignored, unlike Excel, which uses them, for example to open a
            ' password-protected workbook.
            Dim path As String = Filename
            If Not File.Exists(path) Then Throw New COMException("'" & Filename & "' could not be found.")
            Dim wb As New Workbook(mApp, System.IO.Path.GetFullPath(path))
            wb.IsReadOnly = [ReadOnly] IsNot Nothing AndAlso Not TypeOf [ReadOnly] Is System.Reflection.Missing AndAlso CBool([ReadOnly])
            Try
                WorkbookFile.Read(wb, path)
            Catch ex As IOException
                Throw New COMException(ex.Message, ex)
            End Try
            List.Add(wb)
            Return wb
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Workbook

        Private ReadOnly mApp As Application
        Private ReadOnly mSheets As Sheets

        Friend Sub New(app As Application, fullName As String)
            mApp = app
            Me.FullName = fullName
            mSheets = New Sheets(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return mApp
            End Get
        End Property

        Public Property FullName As String

        Public ReadOnly Property Name As String
            Get
                ' An unnamed workbook is named Book plus its current position in the list, so its
                ' name shifts when an earlier workbook closes; Excel's BookN names come from a
                ' counter and do not change.
                If String.IsNullOrEmpty(FullName) Then Return "Book" & (mApp.Workbooks.List.IndexOf(Me) + 1)
                Return Path.GetFileName(FullName)
            End Get
        End Property

        Public Property IsReadOnly As Boolean
        Public Property Saved As Boolean = True

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return mSheets
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return mSheets
            End Get
        End Property

        Public Sub Save()
            If String.IsNullOrEmpty(FullName) Then Throw New COMException("The workbook has no file name; use SaveAs.")
            WorkbookFile.Write(Me, FullName, Nothing)
            Saved = True
        End Sub

        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                          Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing,
                          Optional AccessMode As Object = Nothing, Optional ConflictResolution As Object = Nothing, Optional AddToMru As Object = Nothing,
                          Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing, Optional Local As Object = Nothing)
            Dim target As String = If(Filename Is Nothing OrElse TypeOf Filename Is System.Reflection.Missing, FullName, CStr(Filename))
            If String.IsNullOrEmpty(target) Then Throw New COMException("No file name given.")
            Dim fmt As XlFileFormat? = Nothing
            If FileFormat IsNot Nothing AndAlso Not TypeOf FileFormat Is System.Reflection.Missing Then fmt = CType(CInt(FileFormat), XlFileFormat)
            WorkbookFile.Write(Me, target, fmt)
            FullName = Path.GetFullPath(target)
            IsReadOnly = False
            Saved = True
        End Sub

        ''' <summary>Closes the workbook, first saving it to its file when SaveChanges is True and it has one.</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            ' A missing SaveChanges counts as False, so unsaved changes are dropped without a
            ' word, whereas Excel asks the user whether to save.
            Dim doSave As Boolean = SaveChanges IsNot Nothing AndAlso Not TypeOf SaveChanges Is System.Reflection.Missing AndAlso CBool(SaveChanges)
            If doSave AndAlso Not Saved Then
                If Filename IsNot Nothing AndAlso Not TypeOf Filename Is System.Reflection.Missing Then
                    SaveAs(Filename)
                ElseIf Not String.IsNullOrEmpty(FullName) AndAlso Not IsReadOnly Then
                    Save()
                End If
            End If
            mApp.Workbooks.List.Remove(Me)
        End Sub
    End Class

    ''' <summary>The worksheets of a workbook, numbered from 1.</summary>
    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly mBook As Workbook
        Friend ReadOnly List As New List(Of Worksheet)

        Friend Sub New(book As Workbook)
            mBook = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As Object
            Get
                If TypeOf index Is String Then
                    Dim ws As Worksheet = List.FirstOrDefault(Function(s) String.Equals(s.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If ws Is Nothing Then Throw New COMException("The workbook has no sheet named '" & CStr(index) & "'.")
                    Return ws
                End If
                Dim i As Integer = CInt(index)
                If i < 1 OrElse i > List.Count Then Throw New COMException("Sheet index out of range: " & i)
                Return List(i - 1)
            End Get
        End Property

        ''' <summary>Adds an empty sheet in front of the active (first) one, as Excel does, and returns it.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Object
            ' Count and Type are ignored, so exactly one worksheet is added, whereas Excel adds
            ' Count sheets.
            Dim n As Integer = List.Count + 1
            While List.Any(Function(s) String.Equals(s.Name, "Sheet" & n, StringComparison.OrdinalIgnoreCase))
                n += 1
            End While
            Dim ws As New Worksheet(mBook, "Sheet" & n)
            Dim pos As Integer = 0
            If TypeOf After Is Worksheet Then
                pos = List.IndexOf(CType(After, Worksheet)) + 1
            ElseIf TypeOf Before Is Worksheet Then
                pos = Math.Max(0, List.IndexOf(CType(Before, Worksheet)))
            End If
            List.Insert(pos, ws)
            mBook.Saved = False
            Return ws
        End Function

        Friend Function AddSheet(name As String) As Worksheet
            Dim ws As New Worksheet(mBook, name)
            List.Add(ws)
            Return ws
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Worksheet

        Private ReadOnly mBook As Workbook
        Private mName As String
        Friend ReadOnly Values As New Dictionary(Of Long, Object)
        Friend ReadOnly ColumnWidths As New Dictionary(Of Integer, Double)

        Friend Sub New(book As Workbook, name As String)
            mBook = book
            mName = name
        End Sub

        Public ReadOnly Property Parent As Workbook
            Get
                Return mBook
            End Get
        End Property

        Public Property Name As String
            Get
                Return mName
            End Get
            Set(value As String)
                ' Unlike Excel, this accepts a name another sheet of the workbook already has, so
                ' two sheets can share a name, and a lookup by name then finds the first.
                If String.IsNullOrEmpty(value) OrElse value.Length > 31 OrElse value.IndexOfAny(":\/?*[]".ToCharArray()) >= 0 Then
                    Throw New COMException("'" & value & "' is not a valid sheet name.")
                End If
                mName = value
                mBook.Saved = False
            End Set
        End Property

        ''' <summary>All cells; index it as Cells(row, column).</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, 1048576, 16384)
            End Get
        End Property

        ''' <summary>A cell or block by address ("B3", "A1:C4"), or the block between two cells.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim a As Range = ToRange(Cell1)
                If Cell2 Is Nothing OrElse TypeOf Cell2 Is System.Reflection.Missing Then Return a
                Dim b As Range = ToRange(Cell2)
                Return New Range(Me, Math.Min(a.Row, b.Row), Math.Min(a.Column, b.Column), Math.Max(a.LastRow, b.LastRow), Math.Max(a.LastColumn, b.LastColumn))
            End Get
        End Property

        Private Function ToRange(cell As Object) As Range
            If TypeOf cell Is Range Then Return CType(cell, Range)
            Dim addr As String = CStr(cell).Replace("$", "").Trim()
            Dim parts As String() = addr.Split(":"c)
            Dim r1 As Integer, c1 As Integer
            ParseAddress(parts(0), r1, c1)
            If parts.Length = 1 Then Return New Range(Me, r1, c1, r1, c1)
            Dim r2 As Integer, c2 As Integer
            ParseAddress(parts(1), r2, c2)
            Return New Range(Me, Math.Min(r1, r2), Math.Min(c1, c2), Math.Max(r1, r2), Math.Max(c1, c2))
        End Function

        Friend Shared Sub ParseAddress(a As String, ByRef row As Integer, ByRef col As Integer)
            Dim i As Integer = 0
            col = 0
            While i < a.Length AndAlso Char.IsLetter(a(i))
                col = col * 26 + (AscW(Char.ToUpperInvariant(a(i))) - AscW("A"c) + 1)
                i += 1
            End While
            If col = 0 OrElse i = a.Length OrElse Not Integer.TryParse(a.Substring(i), row) OrElse row < 1 Then
                Throw New COMException("'" & a & "' is not a cell address.")
            End If
        End Sub

        Friend Shared Function ColumnLetters(col As Integer) As String
            Dim s As String = ""
            While col > 0
                Dim m As Integer = (col - 1) Mod 26
                s = ChrW(AscW("A"c) + m) & s
                col = (col - 1) \ 26
            End While
            Return s
        End Function

        Friend Shared Function Key(row As Integer, col As Integer) As Long
            Return CLng(row) * 100000L + col
        End Function

        Friend Function GetValue(row As Integer, col As Integer) As Object
            Dim v As Object = Nothing
            Values.TryGetValue(Key(row, col), v)
            Return v
        End Function

        Friend Sub SetValue(row As Integer, col As Integer, v As Object)
            If v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v).Length = 0) Then
                Values.Remove(Key(row, col))
            Else
                Values(Key(row, col)) = v
            End If
            mBook.Saved = False
        End Sub
    End Class

    ''' <summary>A block of cells of one sheet (often a single cell); reading gives the top-left cell.</summary>
    Public Class Range
        Implements IEnumerable

        Private ReadOnly mSheet As Worksheet

        Friend Sub New(sheet As Worksheet, row As Integer, col As Integer, lastRow As Integer, lastCol As Integer)
            mSheet = sheet
            Me.Row = row
            Column = col
            Me.LastRow = lastRow
            LastColumn = lastCol
        End Sub

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Friend ReadOnly Property LastRow As Integer
        Friend ReadOnly Property LastColumn As Integer

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return mSheet
            End Get
        End Property

        ''' <summary>The cell at (row, column) counted from this block's top-left cell.</summary>
        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Dim r As Integer = Row + CInt(RowIndex) - 1
                ' With one index this stub treats it as a row offset in the block's first column,
                ' so Range("A1:C3").Item(2) is A2; Excel counts along each row first and gives B1.
                Dim c As Integer = Column + If(ColumnIndex Is Nothing, 1, CInt(ColumnIndex)) - 1
                Return New Range(mSheet, r, c, r, c)
            End Get
        End Property

        Public Property Value As Object
            Get
                ' A multi-cell block reads as its top-left cell only, where Excel returns a
                ' two-dimensional array; the setter likewise puts the same object in every cell
                ' instead of spreading an array over them.
                Return mSheet.GetValue(Row, Column)
            End Get
            Set(v As Object)
                For r As Integer = Row To LastRow
                    For c As Integer = Column To LastColumn
                        mSheet.SetValue(r, c, v)
                    Next
                Next
            End Set
        End Property

        Public Property Value2 As Object
            Get
                ' Value2 is the same as Value here, while in Excel Value2 gives dates and currency
                ' as plain Double values.
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property

        ''' <summary>The value as shown in the cell.</summary>
        Public ReadOnly Property Text As Object
            Get
                Dim v As Object = Value
                If v Is Nothing Then Return ""
                ' Numbers show with up to ten significant digits in the current culture, e.g. 1/3
                ' as 0.3333333333, ignoring the number format and column width that Excel's Text
                ' applies.
                If TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal Then
                    Return CDbl(v).ToString("G10", Globalization.CultureInfo.CurrentCulture)
                End If
                Return Convert.ToString(v, Globalization.CultureInfo.CurrentCulture)
            End Get
        End Property

        Public Property ColumnWidth As Object
            Get
                Dim w As Double = 8.43
                mSheet.ColumnWidths.TryGetValue(Column, w)
                Return w
            End Get
            Set(v As Object)
                For c As Integer = Column To LastColumn
                    mSheet.ColumnWidths(c) = CDbl(v)
                Next
            End Set
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim cells As New List(Of Range)
            ' A block of more than 100000 cells, such as Cells, enumerates nothing at all, unlike
            ' Excel, which visits every cell.
            If CLng(LastRow - Row + 1) * (LastColumn - Column + 1) <= 100000 Then
                For r As Integer = Row To LastRow
                    For c As Integer = Column To LastColumn
                        cells.Add(New Range(mSheet, r, c, r, c))
                    Next
                Next
            End If
            Return cells.GetEnumerator()
        End Function
    End Class

    ''' <summary>Moves workbooks between memory and files.</summary>
    Friend Module WorkbookFile

        Sub Read(wb As Workbook, path As String)
            Dim ext As String = IO.Path.GetExtension(path).ToLowerInvariant()
            If ext = ".csv" OrElse ext = ".txt" Then
                Dim ws As Worksheet = wb.Worksheets.AddSheet(IO.Path.GetFileNameWithoutExtension(path))
                Dim r As Integer = 1
                For Each line As String In File.ReadAllLines(path)
                    Dim c As Integer = 1
                    For Each field As String In SplitCsv(line)
                        ws.Values(Worksheet.Key(r, c)) = TypedValue(field)
                        c += 1
                    Next
                    r += 1
                Next
            Else
                For Each sheetName As String In MiniExcel.GetSheetNames(path)
                    Dim ws As Worksheet = wb.Worksheets.AddSheet(sheetName)
                    Dim r As Integer = 1
                    For Each row As Object In MiniExcel.Query(path, False, sheetName, ExcelType.XLSX, "A1")
                        Dim d As IDictionary(Of String, Object) = TryCast(row, IDictionary(Of String, Object))
                        If d IsNot Nothing Then
                            For Each kv As KeyValuePair(Of String, Object) In d
                                If kv.Value Is Nothing Then Continue For
                                Dim rr As Integer, cc As Integer
                                Worksheet.ParseAddress(kv.Key & "1", rr, cc)
                                ws.Values(Worksheet.Key(r, cc)) = kv.Value
                            Next
                        End If
                        r += 1
                    Next
                Next
            End If
            If wb.Worksheets.Count = 0 Then wb.Worksheets.AddSheet("Sheet1")
            wb.Saved = True
        End Sub

        Sub Write(wb As Workbook, path As String, fmt As XlFileFormat?)
            Dim dir As String = IO.Path.GetDirectoryName(IO.Path.GetFullPath(path))
            If Not Directory.Exists(dir) Then Throw New COMException("The folder '" & dir & "' does not exist.")
            Dim ext As String = IO.Path.GetExtension(path).ToLowerInvariant()
            If (fmt.HasValue AndAlso fmt.Value = XlFileFormat.xlCSV) OrElse ext = ".csv" Then
                Dim ws As Worksheet = CType(wb.Worksheets(1), Worksheet)
                Dim lines As New List(Of String)
                For Each row As List(Of Object) In Rows(ws)
                    lines.Add(String.Join(",", row.Select(Function(v) CsvField(v))))
                Next
                File.WriteAllLines(path, lines)
                Return
            End If
            Dim book As New Dictionary(Of String, Object)
            For Each ws As Worksheet In wb.Worksheets.List
                Dim table As New List(Of Dictionary(Of String, Object))
                Dim rowsOfSheet As List(Of List(Of Object)) = Rows(ws)
                Dim width As Integer = If(rowsOfSheet.Count = 0, 1, Math.Max(1, rowsOfSheet.Max(Function(x) x.Count)))
                For Each row As List(Of Object) In rowsOfSheet
                    Dim d As New Dictionary(Of String, Object)
                    For c As Integer = 1 To width
                        d(Worksheet.ColumnLetters(c)) = If(c <= row.Count, row(c - 1), Nothing)
                    Next
                    table.Add(d)
                Next
                If table.Count = 0 Then table.Add(New Dictionary(Of String, Object) From {{"A", Nothing}})
                book(ws.Name) = table
            Next
            ' The file always holds the Open XML (.xlsx) format, whatever its name.
            MiniExcel.SaveAs(path, book, False, "Sheet1", ExcelType.XLSX, Nothing, True)
        End Sub

        ''' <summary>The sheet's cells as rows from row 1, each from column 1 to its last filled cell.</summary>
        Private Function Rows(ws As Worksheet) As List(Of List(Of Object))
            Dim result As New List(Of List(Of Object))
            If ws.Values.Count = 0 Then Return result
            Dim maxRow As Integer = CInt(ws.Values.Keys.Max() \ 100000L)
            For r As Integer = 1 To maxRow
                Dim row As New List(Of Object)
                Dim rowNo As Integer = r
                Dim cols As IEnumerable(Of Integer) = ws.Values.Keys.Where(Function(k) k \ 100000L = rowNo).Select(Function(k) CInt(k Mod 100000L))
                Dim last As Integer = If(cols.Any(), cols.Max(), 0)
                For c As Integer = 1 To last
                    row.Add(ws.GetValue(r, c))
                Next
                result.Add(row)
            Next
            Return result
        End Function

        Private Function TypedValue(s As String) As Object
            Dim d As Double
            If Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return d
            Return s
        End Function

        Private Function CsvField(v As Object) As String
            If v Is Nothing Then Return ""
            Dim s As String = Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
            If s.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then Return """" & s.Replace("""", """""") & """"
            Return s
        End Function

        Private Function SplitCsv(line As String) As List(Of String)
            Dim fields As New List(Of String)
            Dim sb As New Text.StringBuilder()
            Dim quoted As Boolean = False
            Dim i As Integer = 0
            While i < line.Length
                Dim ch As Char = line(i)
                If quoted Then
                    If ch = """"c Then
                        If i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                            sb.Append(""""c)
                            i += 1
                        Else
                            quoted = False
                        End If
                    Else
                        sb.Append(ch)
                    End If
                ElseIf ch = """"c Then
                    quoted = True
                ElseIf ch = ","c Then
                    fields.Add(sb.ToString())
                    sb.Clear()
                Else
                    sb.Append(ch)
                End If
                i += 1
            End While
            fields.Add(sb.ToString())
            Return fields
        End Function
    End Module

End Namespace
