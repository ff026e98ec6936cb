' Stand-in for ComponentOne C1FlexGridClassic: the VSFlexGrid-style API over the stand-in grid's cell matrix.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid.Classic

Namespace C1.Win.C1FlexGrid.StubInternals

    ' Holds the accessor methods (get_X/set_X) so that callers can use both g.X(r, c) and g.set_X(r, c, v).
    Public Class ClassicAccessors
        Inherits C1FlexGridBase

        Public Function get_TextMatrix(ByVal row As Integer, ByVal col As Integer) As String
            Return GetCellText(row, col)
        End Function

        Public Sub set_TextMatrix(ByVal row As Integer, ByVal col As Integer, ByVal value As String)
            SetCellValue(row, col, value)
        End Sub

        Public Function get_Cell(ByVal setting As CellPropertySettings, ByVal row1 As Integer, ByVal col1 As Integer,
                                 Optional ByVal row2 As Integer = -1, Optional ByVal col2 As Integer = -1) As Object
            If row2 < 0 Then row2 = row1
            If col2 < 0 Then col2 = col1
            If setting <> CellPropertySettings.flexcpText OrElse (row2 = row1 AndAlso col2 = col1) Then Return GetCellProperty(setting, row1, col1)
            ' The text of a range, as Clip gives it: tabs between columns, line breaks between rows.
            Dim sb As New System.Text.StringBuilder
            For r As Integer = Math.Min(row1, row2) To Math.Max(row1, row2)
                If r > Math.Min(row1, row2) Then sb.Append(vbCrLf)
                For c As Integer = Math.Min(col1, col2) To Math.Max(col1, col2)
                    If c > Math.Min(col1, col2) Then sb.Append(vbTab)
                    sb.Append(CStr(GetCellProperty(setting, r, c)))
                Next
            Next
            Return sb.ToString()
        End Function

        Public Sub set_Cell(ByVal setting As CellPropertySettings, ByVal row1 As Integer, ByVal col1 As Integer, ByVal value As Object)
            SetCellProperty(setting, row1, col1, value)
        End Sub

        Public Sub set_Cell(ByVal setting As CellPropertySettings, ByVal row1 As Integer, ByVal col1 As Integer,
                            ByVal row2 As Integer, ByVal col2 As Integer, ByVal value As Object)
            If row2 < 0 Then row2 = row1
            If col2 < 0 Then col2 = col1
            ' Text with tabs is a row of fields, one a column from the first (the callers' output rows).
            Dim Fields() As String = Nothing
            If setting = CellPropertySettings.flexcpText AndAlso TypeOf value Is String AndAlso CStr(value).Contains(vbTab) Then Fields = CStr(value).Split(ControlChars.Tab)
            For r As Integer = Math.Min(row1, row2) To Math.Max(row1, row2)
                For c As Integer = Math.Min(col1, col2) To Math.Max(col1, col2)
                    If Fields Is Nothing Then
                        SetCellProperty(setting, r, c, value)
                    ElseIf c - Math.Min(col1, col2) < Fields.Length Then
                        SetCellProperty(setting, r, c, Fields(c - Math.Min(col1, col2)))
                    End If
                Next
            Next
        End Sub

        Public Function get_ColWidth(ByVal col As Integer) As Integer
            Return ColWidthOf(col)
        End Function

        Public Sub set_ColWidth(ByVal col As Integer, ByVal value As Integer)
            ColList(col).WidthValue = value
            LayoutChanged()
        End Sub

        Public Function get_RowHeight(ByVal row As Integer) As Integer
            Return RowHeightOf(row)
        End Function

        Public Sub set_RowHeight(ByVal row As Integer, ByVal value As Integer)
            RowList(row).Height = value
            LayoutChanged()
        End Sub

        Public Function get_RowData(ByVal row As Integer) As Object
            Return RowList(row).UserData
        End Function

        Public Sub set_RowData(ByVal row As Integer, ByVal value As Object)
            RowList(row).UserData = value
        End Sub

        Public Function get_ColData(ByVal col As Integer) As Object
            Return ColList(col).UserData
        End Function

        Public Sub set_ColData(ByVal col As Integer, ByVal value As Object)
            ColList(col).UserData = value
        End Sub

        Public Function get_ColAlignment(ByVal col As Integer) As AlignmentSettings
            Dim a As Integer = ColList(col).Alignment
            Return CType(If(a < 0, AlignmentSettings.flexAlignGeneral, a), AlignmentSettings)
        End Function

        Public Sub set_ColAlignment(ByVal col As Integer, ByVal value As AlignmentSettings)
            ColList(col).Alignment = value
            Invalidate()
        End Sub

        Public Function get_FixedAlignment(ByVal col As Integer) As AlignmentSettings
            Dim a As Integer = ColList(col).FixedAlignment
            Return CType(If(a < 0, AlignmentSettings.flexAlignGeneral, a), AlignmentSettings)
        End Function

        Public Sub set_FixedAlignment(ByVal col As Integer, ByVal value As AlignmentSettings)
            ColList(col).FixedAlignment = value
            Invalidate()
        End Sub

        Public Function get_ColHidden(ByVal col As Integer) As Boolean
            Return Not ColList(col).Visible
        End Function

        Public Sub set_ColHidden(ByVal col As Integer, ByVal value As Boolean)
            ColList(col).Visible = Not value
        End Sub

        Public Function get_RowHidden(ByVal row As Integer) As Boolean
            Return Not RowList(row).Visible
        End Function

        Public Sub set_RowHidden(ByVal row As Integer, ByVal value As Boolean)
            RowList(row).Visible = Not value
        End Sub

        Public Function get_IsCollapsed(ByVal row As Integer) As Boolean
            Return RowList(row).Collapsed
        End Function

        Public Sub set_IsCollapsed(ByVal row As Integer, ByVal value As Boolean)
            SetCollapsed(row, value)
        End Sub

        Friend Function GetCellProperty(ByVal setting As CellPropertySettings, ByVal row As Integer, ByVal col As Integer) As Object
            If setting = CellPropertySettings.flexcpExists Then Return ValidCell(row, col)
            Dim cd As CellData = CellAt(row, col, False)
            Select Case setting
                Case CellPropertySettings.flexcpText, CellPropertySettings.flexcpTextDisplay
                    Return GetCellText(row, col)
                Case CellPropertySettings.flexcpValue, CellPropertySettings.flexcpVariantValue
                    Dim t As String = GetCellText(row, col)
                    If IsNumeric(t) Then Return CDbl(t)
                    Return Val(t)
                Case CellPropertySettings.flexcpData
                    Return If(cd Is Nothing, Nothing, cd.UserData)
                Case CellPropertySettings.flexcpChecked
                    Return ToClassicCheck(If(cd Is Nothing, CheckEnum.None, cd.Check))
                Case CellPropertySettings.flexcpBackColor
                    If cd IsNot Nothing AndAlso Not cd.BackColor.IsEmpty Then Return cd.BackColor
                    Return If(row < FixedRowCount OrElse col < FixedColCount, ColorFixed, BackColor)
                Case CellPropertySettings.flexcpForeColor
                    If cd IsNot Nothing AndAlso Not cd.ForeColor.IsEmpty Then Return cd.ForeColor
                    Return ForeColor
                Case CellPropertySettings.flexcpAlignment
                    Return CType(AlignmentOf(row, col), AlignmentSettings)
                Case CellPropertySettings.flexcpPictureAlignment
                    Return CType(If(cd Is Nothing OrElse cd.PictureAlignment < 0, 0, cd.PictureAlignment), PictureAlignmentSettings)
                Case CellPropertySettings.flexcpPicture
                    Return If(cd Is Nothing, Nothing, cd.Picture)
                Case CellPropertySettings.flexcpFont
                    Return CellStyleOf(row, col).Font
                Case CellPropertySettings.flexcpFontBold
                    Return CellStyleOf(row, col).Font.Bold
                Case CellPropertySettings.flexcpFontItalic
                    Return CellStyleOf(row, col).Font.Italic
                Case CellPropertySettings.flexcpFontName
                    Return CellStyleOf(row, col).Font.Name
                Case CellPropertySettings.flexcpFontSize
                    Return CellStyleOf(row, col).Font.Size
                Case CellPropertySettings.flexcpLeft
                    Return CellRect(row, col).Left
                Case CellPropertySettings.flexcpTop
                    Return CellRect(row, col).Top
                Case CellPropertySettings.flexcpWidth
                    Return CellRect(row, col).Width
                Case CellPropertySettings.flexcpHeight
                    Return CellRect(row, col).Height
            End Select
            ' Getting flexcpFontUnderline, flexcpFontStrikethru or any other setting not listed
            ' above gives Nothing in this stub, unlike the C1 grid, which returns the cell's
            ' actual setting.
            Return Nothing
        End Function

        Friend Sub SetCellProperty(ByVal setting As CellPropertySettings, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            Select Case setting
                Case CellPropertySettings.flexcpText, CellPropertySettings.flexcpTextDisplay, CellPropertySettings.flexcpValue, CellPropertySettings.flexcpVariantValue
                    SetCellValue(row, col, If(value Is Nothing, "", CStr(value)))
                    Return
            End Select
            Dim cd As CellData = CellAt(row, col, True)
            Select Case setting
                Case CellPropertySettings.flexcpData
                    cd.UserData = value
                Case CellPropertySettings.flexcpChecked
                    cd.Check = FromClassicCheck(CInt(value))
                Case CellPropertySettings.flexcpBackColor
                    cd.BackColor = ToColor(value)
                Case CellPropertySettings.flexcpForeColor
                    cd.ForeColor = ToColor(value)
                Case CellPropertySettings.flexcpAlignment
                    cd.Alignment = CInt(value)
                Case CellPropertySettings.flexcpPictureAlignment
                    cd.PictureAlignment = CInt(value)
                Case CellPropertySettings.flexcpPicture
                    cd.Picture = TryCast(value, Image)
                Case CellPropertySettings.flexcpFont
                    cd.Font = TryCast(value, Font)
                Case CellPropertySettings.flexcpFontBold
                    cd.Bold = CBool(value)
                Case CellPropertySettings.flexcpFontItalic, CellPropertySettings.flexcpFontUnderline, CellPropertySettings.flexcpFontStrikethru
                    Dim f As Font = If(cd.Font, Font)
                    Dim st As FontStyle = If(setting = CellPropertySettings.flexcpFontItalic, FontStyle.Italic,
                                             If(setting = CellPropertySettings.flexcpFontUnderline, FontStyle.Underline, FontStyle.Strikeout))
                    cd.Font = New Font(f, If(CBool(value), f.Style Or st, f.Style And Not st))
                Case CellPropertySettings.flexcpFontName
                    Dim f As Font = If(cd.Font, Font)
                    cd.Font = New Font(CStr(value), f.Size, f.Style)
                Case CellPropertySettings.flexcpFontSize
                    Dim f As Font = If(cd.Font, Font)
                    cd.Font = New Font(f.FontFamily, CSng(value), f.Style)
            End Select
            Invalidate()
        End Sub

        Friend Shared Function ToColor(ByVal value As Object) As Color
            If value Is Nothing Then Return Color.Empty
            If TypeOf value Is Color Then Return CType(value, Color)
            Return ColorTranslator.FromOle(CInt(value))
        End Function

        Friend Shared Function ToClassicCheck(ByVal value As CheckEnum) As CellCheckedSettings
            Select Case value
                Case CheckEnum.Checked : Return CellCheckedSettings.flexChecked
                Case CheckEnum.Unchecked : Return CellCheckedSettings.flexUnchecked
                Case CheckEnum.Grayed, CheckEnum.TSGrayed : Return CellCheckedSettings.flexTSGrayed
                Case CheckEnum.TSChecked : Return CellCheckedSettings.flexTSChecked
                Case CheckEnum.TSUnchecked : Return CellCheckedSettings.flexTSUnchecked
            End Select
            Return CellCheckedSettings.flexNoCheckbox
        End Function

        Friend Shared Function FromClassicCheck(ByVal value As Integer) As CheckEnum
            Select Case value
                Case CellCheckedSettings.flexChecked : Return CheckEnum.Checked
                Case CellCheckedSettings.flexUnchecked : Return CheckEnum.Unchecked
                Case CellCheckedSettings.flexTSChecked : Return CheckEnum.TSChecked
                Case CellCheckedSettings.flexTSUnchecked : Return CheckEnum.TSUnchecked
                Case CellCheckedSettings.flexTSGrayed : Return CheckEnum.TSGrayed
            End Select
            Return CheckEnum.None
        End Function
    End Class

End Namespace

Namespace C1.Win.C1FlexGrid.Classic

    Public Class C1FlexGridClassic
        Inherits StubInternals.ClassicAccessors

        Private _columnInfo As String = ""
        Private _showSortPosition As ShowSortPositionEnum = ShowSortPositionEnum.None
        Private _showButtons As ShowButtonsEnum = ShowButtonsEnum.WhenEditing
        Private _frozenRows As Integer
        Private _allowUserResizing As AllowUserResizeSettings = AllowUserResizeSettings.flexResizeColumns
        Private _focusRect As FocusRectEnum = FocusRectEnum.Light
        Private _dataSource As Object

        Public Sub New()
            MyBase.New()
        End Sub

#Region "Cells"
        Public Property TextMatrix(ByVal row As Integer, ByVal col As Integer) As String
            Get
                Return MyBase.get_TextMatrix(row, col)
            End Get
            Set(ByVal value As String)
                MyBase.set_TextMatrix(row, col, value)
            End Set
        End Property

        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return GetCellValue(row, col)
            End Get
            Set(ByVal value As Object)
                SetCellValue(row, col, value)
            End Set
        End Property

        Public Property Cell(ByVal setting As CellPropertySettings, ByVal row1 As Integer, ByVal col1 As Integer,
                             Optional ByVal row2 As Integer = -1, Optional ByVal col2 As Integer = -1) As Object
            Get
                Return MyBase.get_Cell(setting, row1, col1, row2, col2)
            End Get
            Set(ByVal value As Object)
                MyBase.set_Cell(setting, row1, col1, row2, col2, value)
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                If RowList Is Nothing Then Return MyBase.Text
                If Not ValidCell(CurRow, CurCol) Then Return ""
                Return GetCellText(CurRow, CurCol)
            End Get
            Set(ByVal value As String)
                If RowList Is Nothing Then
                    MyBase.Text = value
                ElseIf ValidCell(CurRow, CurCol) Then
                    SetCellValue(CurRow, CurCol, value)
                End If
            End Set
        End Property

        Public Property RowData(ByVal row As Integer) As Object
            Get
                Return MyBase.get_RowData(row)
            End Get
            Set(ByVal value As Object)
                MyBase.set_RowData(row, value)
            End Set
        End Property

        Public Property ColData(ByVal col As Integer) As Object
            Get
                Return MyBase.get_ColData(col)
            End Get
            Set(ByVal value As Object)
                MyBase.set_ColData(col, value)
            End Set
        End Property

        Public Property CellBackColor As Color
            Get
                Return CType(GetCellProperty(CellPropertySettings.flexcpBackColor, CurRow, CurCol), Color)
            End Get
            Set(ByVal value As Color)
                ForSelection(Sub(r, c) SetCellProperty(CellPropertySettings.flexcpBackColor, r, c, value))
            End Set
        End Property

        Public Property CellChecked As CellCheckedSettings
            Get
                Return CType(GetCellProperty(CellPropertySettings.flexcpChecked, CurRow, CurCol), CellCheckedSettings)
            End Get
            Set(ByVal value As CellCheckedSettings)
                ForSelection(Sub(r, c) SetCellProperty(CellPropertySettings.flexcpChecked, r, c, value))
            End Set
        End Property

        Public Property CellPictureAlignment As PictureAlignmentSettings
            Get
                Return CType(GetCellProperty(CellPropertySettings.flexcpPictureAlignment, CurRow, CurCol), PictureAlignmentSettings)
            End Get
            Set(ByVal value As PictureAlignmentSettings)
                ForSelection(Sub(r, c) SetCellProperty(CellPropertySettings.flexcpPictureAlignment, r, c, value))
            End Set
        End Property

        Private Sub ForSelection(ByVal action As Action(Of Integer, Integer))
            If Not ValidCell(CurRow, CurCol) Then Return
            Dim rng As CellRange = Selection
            For r As Integer = rng.TopRow To rng.BottomRow
                For c As Integer = rng.LeftCol To rng.RightCol
                    If ValidCell(r, c) Then action(r, c)
                Next
            Next
        End Sub

        Public Sub SetCellCheck(ByVal row As Integer, ByVal col As Integer, ByVal check As CheckEnum)
            SetCheck(row, col, check)
        End Sub

        Public Function GetCellCheck(ByVal row As Integer, ByVal col As Integer) As CheckEnum
            Return GetCheck(row, col)
        End Function

        ' The selection's cells as text: tabs between columns, line breaks between rows. Setting it pastes into the selection.
        Public Property Clip As String
            Get
                Dim rng As CellRange = Selection
                Dim sb As New System.Text.StringBuilder
                For r As Integer = rng.TopRow To rng.BottomRow
                    If r > rng.TopRow Then sb.Append(vbCrLf)
                    For c As Integer = rng.LeftCol To rng.RightCol
                        If c > rng.LeftCol Then sb.Append(vbTab)
                        If ValidCell(r, c) Then sb.Append(GetCellText(r, c))
                    Next
                Next
                Return sb.ToString()
            End Get
            Set(ByVal value As String)
                If value Is Nothing OrElse Not ValidCell(CurRow, CurCol) Then Return
                Dim rng As CellRange = Selection
                Dim lines As String() = value.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).Split(CChar(vbCr))
                For i As Integer = 0 To lines.Length - 1
                    Dim r As Integer = rng.TopRow + i
                    If r > rng.BottomRow OrElse r >= RowList.Count Then Exit For
                    If i = lines.Length - 1 AndAlso lines(i) = "" AndAlso i > 0 Then Exit For
                    Dim parts As String() = lines(i).Split(CChar(vbTab))
                    For j As Integer = 0 To parts.Length - 1
                        Dim c As Integer = rng.LeftCol + j
                        If c > rng.RightCol OrElse c >= ColList.Count Then Exit For
                        SetCellValue(r, c, parts(j))
                    Next
                Next
            End Set
        End Property

        Public Overloads Sub Clear(ByVal flags As ClearFlags)
            Clear(flags, 0, 0, RowList.Count - 1, ColList.Count - 1)
        End Sub

        Public Overloads Sub Clear(ByVal flags As ClearFlags, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
            For r As Integer = Math.Max(0, row1) To Math.Min(RowList.Count - 1, row2)
                For c As Integer = Math.Max(0, col1) To Math.Min(ColList.Count - 1, col2)
                    Dim cd As CellData = CellAt(r, c, False)
                    If cd Is Nothing Then Continue For
                    If (flags And ClearFlags.Content) <> 0 Then cd.Value = Nothing
                    If (flags And ClearFlags.UserData) <> 0 Then cd.UserData = Nothing
                    If (flags And ClearFlags.Style) <> 0 Then
                        cd.BackColor = Color.Empty
                        cd.ForeColor = Color.Empty
                        cd.Font = Nothing
                        cd.Bold = False
                        cd.Alignment = -1
                        cd.PictureAlignment = -1
                    End If
                Next
            Next
            Invalidate()
        End Sub

        Public Overloads Sub Clear(Optional ByVal where As ClearWhereSettings = ClearWhereSettings.flexClearEverywhere,
                                   Optional ByVal what As ClearWhatSettings = ClearWhatSettings.flexClearEverything)
            Dim r1 As Integer = 0, c1 As Integer = 0, r2 As Integer = RowList.Count - 1, c2 As Integer = ColList.Count - 1
            Select Case where
                Case ClearWhereSettings.flexClearScrollable
                    r1 = FixedRowCount
                    c1 = FixedColCount
                Case ClearWhereSettings.flexClearSelection
                    If Not ValidCell(CurRow, CurCol) Then Return
                    Dim rng As CellRange = Selection
                    r1 = rng.TopRow : c1 = rng.LeftCol : r2 = rng.BottomRow : c2 = rng.RightCol
            End Select
            Dim flags As ClearFlags
            Select Case what
                Case ClearWhatSettings.flexClearText : flags = ClearFlags.Content
                Case ClearWhatSettings.flexClearFormatting : flags = ClearFlags.Style
                Case ClearWhatSettings.flexClearData : flags = ClearFlags.Content Or ClearFlags.UserData
                Case Else : flags = ClearFlags.All
            End Select
            Clear(flags, r1, c1, r2, c2)
            If what = ClearWhatSettings.flexClearEverything Then
                For r As Integer = Math.Max(0, r1) To r2
                    For c As Integer = Math.Max(0, c1) To c2
                        Dim cd As CellData = CellAt(r, c, False)
                        If cd IsNot Nothing Then
                            cd.Check = CheckEnum.None
                            cd.Picture = Nothing
                        End If
                    Next
                Next
            End If
        End Sub

        ' Adds a row (at index, or at the end) whose cells take the tab-separated parts of item from column 0.
        Public Sub AddItem(ByVal item As String, Optional ByVal index As Integer = -1)
            If index < 0 OrElse index > RowList.Count Then index = RowList.Count
            InsertRow(index)
            If item Is Nothing Then Return
            Dim parts As String() = item.Split(CChar(vbTab))
            For c As Integer = 0 To Math.Min(parts.Length, ColList.Count) - 1
                SetCellValue(index, c, parts(c))
            Next
        End Sub

        Public Sub RemoveItem(Optional ByVal index As Integer = -1)
            If index < 0 Then index = RowList.Count - 1
            DeleteRow(index)
        End Sub

        Public Function FindRow(ByVal text As String, ByVal startRow As Integer, ByVal col As Integer,
                                ByVal caseSensitive As Boolean, ByVal fullMatch As Boolean) As Integer
            If col < 0 OrElse col >= ColList.Count Then Return -1
            For r As Integer = Math.Max(0, startRow) To RowList.Count - 1
                Dim t As String = GetCellText(r, col)
                Dim cmp As StringComparison = If(caseSensitive, StringComparison.CurrentCulture, StringComparison.CurrentCultureIgnoreCase)
                If fullMatch Then
                    If String.Equals(t, text, cmp) Then Return r
                ElseIf t.StartsWith(text, cmp) Then
                    Return r
                End If
            Next
            Return -1
        End Function

        ' Writes the grid as an Excel XML spreadsheet (one worksheet).
        Public Sub SaveExcel(ByVal fileName As String, ByVal sheetName As String, ByVal flags As FileFlags)
            ' This stub writes SpreadsheetML 2003 text with only each cell's text, whatever the
            ' file extension, while the C1 grid writes a real binary or Open XML workbook with
            ' formatting. Here IncludeFixedCells is the only flag read, and hidden rows and
            ' columns are always left out.
            Dim withFixed As Boolean = (flags And FileFlags.IncludeFixedCells) <> 0
            Dim esc As Func(Of String, String) = Function(s) System.Security.SecurityElement.Escape(If(s, ""))
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("<?xml version=""1.0""?>")
            sb.AppendLine("<?mso-application progid=""Excel.Sheet""?>")
            sb.AppendLine("<Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">")
            sb.AppendLine(" <Worksheet ss:Name=""" & esc(If(String.IsNullOrEmpty(sheetName), "Sheet1", sheetName)) & """>")
            sb.AppendLine("  <Table>")
            For r As Integer = If(withFixed, 0, FixedRowCount) To RowList.Count - 1
                If Not RowList(r).Visible Then Continue For
                sb.Append("   <Row>")
                For c As Integer = If(withFixed, 0, FixedColCount) To ColList.Count - 1
                    If Not ColList(c).Visible Then Continue For
                    Dim t As String = GetCellText(r, c)
                    Dim num As Double
                    ' Text that parses as a number in the current culture is written as a Number
                    ' cell in invariant form. For example, "1,5" under a comma-decimal culture
                    ' becomes 1.5, and anything else becomes an escaped String cell.
                    If Double.TryParse(t, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, num) Then
                        sb.Append("<Cell><Data ss:Type=""Number"">" & num.ToString(Globalization.CultureInfo.InvariantCulture) & "</Data></Cell>")
                    Else
                        sb.Append("<Cell><Data ss:Type=""String"">" & esc(t) & "</Data></Cell>")
                    End If
                Next
                sb.AppendLine("</Row>")
            Next
            sb.AppendLine("  </Table>")
            sb.AppendLine(" </Worksheet>")
            sb.AppendLine("</Workbook>")
            IO.File.WriteAllText(fileName, sb.ToString())
        End Sub

        ' Fills the grid from a DataTable (or DataView): captions in row 0, data after the fixed columns.
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                ' Setting this copies a DataTable's captions and values into the cells once; a
                ' DataView is copied through ToTable. Later changes to the source never reach the
                ' grid, and edits in the grid never reach the source. Any other kind of source is
                ' only stored and leaves the cells as they were. The C1 grid instead binds to the
                ' source and stays in step with it.
                _dataSource = value
                Dim table As DataTable = TryCast(value, DataTable)
                If table Is Nothing AndAlso TypeOf value Is DataView Then table = CType(value, DataView).ToTable()
                If table Is Nothing Then Return
                UpdateCount += 1
                SetRowCount(FixedRowCount + table.Rows.Count)
                SetColCount(FixedColCount + table.Columns.Count)
                For c As Integer = 0 To table.Columns.Count - 1
                    If FixedRowCount > 0 Then SetCellValue(0, FixedColCount + c, table.Columns(c).Caption)
                    For r As Integer = 0 To table.Rows.Count - 1
                        Dim v As Object = table.Rows(r)(c)
                        SetCellValue(FixedRowCount + r, FixedColCount + c, If(v Is DBNull.Value, Nothing, v))
                    Next
                Next
                UpdateCount -= 1
                LayoutChanged()
            End Set
        End Property
#End Region

#Region "Size and cursor"
        Public Property Rows As Integer
            Get
                Return RowList.Count
            End Get
            Set(ByVal value As Integer)
                SetRowCount(value)
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return ColList.Count
            End Get
            Set(ByVal value As Integer)
                SetColCount(value)
            End Set
        End Property

        Public Property FixedRows As Integer
            Get
                Return FixedRowCount
            End Get
            Set(ByVal value As Integer)
                FixedRowCount = Math.Max(0, value)
                If RowList.Count < FixedRowCount Then SetRowCount(FixedRowCount)
                If FirstRow < FixedRowCount Then FirstRow = FixedRowCount
                LayoutChanged()
            End Set
        End Property

        Public Property FixedCols As Integer
            Get
                Return FixedColCount
            End Get
            Set(ByVal value As Integer)
                FixedColCount = Math.Max(0, value)
                If ColList.Count < FixedColCount Then SetColCount(FixedColCount)
                If FirstCol < FixedColCount Then FirstCol = FixedColCount
                LayoutChanged()
            End Set
        End Property

        Public Property FrozenRows As Integer
            Get
                Return _frozenRows
            End Get
            Set(ByVal value As Integer)
                ' In this stub the value is only stored and does not affect scrolling or painting.
                ' In the C1 grid, that many rows below the fixed rows stay in place while the rest
                ' scroll.
                _frozenRows = value
            End Set
        End Property

        Public Property Row As Integer
            Get
                Return CurRow
            End Get
            Set(ByVal value As Integer)
                SetCursor(value, CurCol, False)
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return CurCol
            End Get
            Set(ByVal value As Integer)
                SetCursor(CurRow, value, False)
            End Set
        End Property

        Public Property RowSel As Integer
            Get
                Return SelRow
            End Get
            Set(ByVal value As Integer)
                SetCursor(value, SelCol, True)
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return SelCol
            End Get
            Set(ByVal value As Integer)
                SetCursor(SelRow, value, True)
            End Set
        End Property

        Public Overloads Sub [Select](ByVal row As Integer, ByVal col As Integer, Optional ByVal rowSel As Integer = -1, Optional ByVal colSel As Integer = -1)
            SetCursor(row, col, False)
            If rowSel >= 0 AndAlso colSel >= 0 Then SetCursor(rowSel, colSel, True)
        End Sub

        ' Selects the range and, when show is True, scrolls its first cell into view.
        Public Overloads Sub [Select](ByVal row As Integer, ByVal col As Integer, ByVal rowSel As Integer, ByVal colSel As Integer, ByVal show As Boolean)
            [Select](row, col, rowSel, colSel)
            If show Then ShowCell(row, col)
        End Sub

        Public ReadOnly Property Selection As CellRange
            Get
                Return New CellRange(Me, CurRow, CurCol, SelRow, SelCol)
            End Get
        End Property

        Public Property IsSelected(ByVal row As Integer) As Boolean
            Get
                If ListBoxSelection Then Return RowList(row).Selected
                Return row >= Math.Min(CurRow, SelRow) AndAlso row <= Math.Max(CurRow, SelRow)
            End Get
            Set(ByVal value As Boolean)
                RowList(row).Selected = value
                Invalidate()
            End Set
        End Property

        Public Property TopRow As Integer
            Get
                Return FirstRow
            End Get
            Set(ByVal value As Integer)
                ScrollTo(value, FirstCol)
            End Set
        End Property

        Public ReadOnly Property BottomRow As Integer
            Get
                Return LastVisibleRow()
            End Get
        End Property

        Public Property LeftCol As Integer
            Get
                Return FirstCol
            End Get
            Set(ByVal value As Integer)
                ScrollTo(FirstRow, value)
            End Set
        End Property

        Public Sub ShowCell(ByVal row As Integer, ByVal col As Integer)
            MakeCellVisible(row, col)
        End Sub

        Public Function RowIsVisible(ByVal row As Integer) As Boolean
            If Not RowShown(row) Then Return False
            If row < FixedRowCount Then Return True
            Return row >= FirstRow AndAlso row <= LastVisibleRow()
        End Function

        Public ReadOnly Property MouseRow As Integer
            Get
                Return MouseRowIndex
            End Get
        End Property

        Public ReadOnly Property MouseCol As Integer
            Get
                Return MouseColIndex
            End Get
        End Property

        Public Property ColWidth(ByVal col As Integer) As Integer
            Get
                Return MyBase.get_ColWidth(col)
            End Get
            Set(ByVal value As Integer)
                MyBase.set_ColWidth(col, value)
            End Set
        End Property

        Public Property RowHeight(ByVal row As Integer) As Integer
            Get
                Return MyBase.get_RowHeight(row)
            End Get
            Set(ByVal value As Integer)
                MyBase.set_RowHeight(row, value)
            End Set
        End Property

        Public Property ColHidden(ByVal col As Integer) As Boolean
            Get
                Return MyBase.get_ColHidden(col)
            End Get
            Set(ByVal value As Boolean)
                MyBase.set_ColHidden(col, value)
            End Set
        End Property

        Public Property RowHidden(ByVal row As Integer) As Boolean
            Get
                Return MyBase.get_RowHidden(row)
            End Get
            Set(ByVal value As Boolean)
                MyBase.set_RowHidden(row, value)
            End Set
        End Property

        Public Property ColAlignment(ByVal col As Integer) As AlignmentSettings
            Get
                Return MyBase.get_ColAlignment(col)
            End Get
            Set(ByVal value As AlignmentSettings)
                MyBase.set_ColAlignment(col, value)
            End Set
        End Property

        Public Property FixedAlignment(ByVal col As Integer) As AlignmentSettings
            Get
                Return MyBase.get_FixedAlignment(col)
            End Get
            Set(ByVal value As AlignmentSettings)
                MyBase.set_FixedAlignment(col, value)
            End Set
        End Property

        ' Moves a row to a new position.
        Public WriteOnly Property RowPosition(ByVal row As Integer) As Integer
            Set(ByVal value As Integer)
                MoveRow(row, value)
            End Set
        End Property

        ' Moves a column to a new position.
        Public WriteOnly Property ColPosition(ByVal col As Integer) As Integer
            Set(ByVal value As Integer)
                MoveCol(col, value)
            End Set
        End Property

        ' How far the scrollable area is scrolled, in pixels (zero or negative, as an offset).
        Public ReadOnly Property ScrollPosition As Point
            Get
                Dim x As Integer = 0
                For c As Integer = FixedColCount To FirstCol - 1
                    If ColShown(c) Then x -= ColWidthOf(c)
                Next
                Dim y As Integer = 0
                For r As Integer = FixedRowCount To FirstRow - 1
                    If RowShown(r) Then y -= RowHeightOf(r)
                Next
                Return New Point(x, y)
            End Get
        End Property

        Public ReadOnly Property ScrollBarsVisible As ScrollBars
            Get
                Return VisibleScrollBars
            End Get
        End Property

        ' False stops painting until it is set True again.
        Private _redrawOff As Boolean

        Public Property Redraw As Boolean
            Get
                Return Not _redrawOff
            End Get
            Set(ByVal value As Boolean)
                If value = Not _redrawOff Then Return
                _redrawOff = Not value
                If _redrawOff Then
                    UpdateCount += 1
                Else
                    If UpdateCount > 0 Then UpdateCount -= 1
                    LayoutChanged()
                End If
            End Set
        End Property

        Public ReadOnly Property ColumnCollection As ColumnCollection
            Get
                Return Cols_
            End Get
        End Property

        ' Designer layout: "cols,fixedCols,...,Columns:i{Key:Value;...}<tab>..."
        Public Property ColumnInfo As String
            Get
                Return _columnInfo
            End Get
            Set(ByVal value As String)
                _columnInfo = If(value, "")
                If _columnInfo = "" Then Return
                Dim head As String = _columnInfo
                Dim spec As String = ""
                Dim p As Integer = _columnInfo.IndexOf("Columns:", StringComparison.Ordinal)
                If p >= 0 Then
                    head = _columnInfo.Substring(0, p)
                    spec = _columnInfo.Substring(p + 8)
                End If
                Dim nums As String() = head.Split(","c)
                Dim n As Integer
                If nums.Length > 0 AndAlso Integer.TryParse(nums(0), n) Then SetColCount(n)
                If nums.Length > 1 AndAlso Integer.TryParse(nums(1), n) Then FixedCols = n
                For Each part As String In spec.Split(CChar(vbTab))
                    Dim b As Integer = part.IndexOf("{"c)
                    Dim idx As Integer
                    If b <= 0 OrElse Not Integer.TryParse(part.Substring(0, b), idx) OrElse idx >= ColList.Count Then Continue For
                    Dim col As Column = ColList(idx)
                    For Each kv As String In part.Substring(b + 1).TrimEnd("}"c).Split(";"c)
                        Dim colon As Integer = kv.IndexOf(":"c)
                        If colon <= 0 Then Continue For
                        Dim key As String = kv.Substring(0, colon).Trim()
                        Dim v As String = kv.Substring(colon + 1).Trim()
                        Select Case key
                            Case "AllowEditing" : col.AllowEditing = CBool(v)
                            Case "AllowSorting" : col.AllowSorting = CBool(v)
                            Case "AllowDragging" : col.AllowDragging = CBool(v)
                            Case "AllowResizing" : col.AllowResizing = CBool(v)
                            Case "Visible" : col.Visible = CBool(v)
                            Case "Width" : col.WidthValue = CInt(v)
                            Case "Caption" : col.Caption = v
                            Case "Name" : col.Name = v
                        End Select
                    Next
                Next
            End Set
        End Property

        ' Fits columns col1 to col2 to their contents; with equal they all take the widest width.
        Public Shadows Sub AutoSize(ByVal col1 As Integer, Optional ByVal col2 As Integer = -1, Optional ByVal equal As Boolean = False, Optional ByVal extraSpace As Integer = 0)
            If col2 < 0 Then col2 = col1
            AutoSizeColumns(col1, col2, extraSpace)
            If equal Then
                Dim w As Integer = 0
                For c As Integer = Math.Min(col1, col2) To Math.Max(col1, col2)
                    w = Math.Max(w, ColWidthOf(c))
                Next
                For c As Integer = Math.Min(col1, col2) To Math.Max(col1, col2)
                    ColList(c).WidthValue = w
                Next
                LayoutChanged()
            End If
        End Sub

        Public Sub AutoSizeCols()
            AutoSizeColumns(0, ColList.Count - 1, 0)
        End Sub

        Public Sub AutoSizeCols(ByVal extraSpace As Integer)
            AutoSizeColumns(0, ColList.Count - 1, extraSpace)
        End Sub

        Public Sub AutoSizeCols(ByVal col1 As Integer, ByVal col2 As Integer, ByVal extraSpace As Integer)
            AutoSizeColumns(col1, col2, extraSpace)
        End Sub

        Public Sub AutoSizeCols(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer,
                                ByVal extraSpace As Integer, Optional ByVal flags As AutoSizeFlags = AutoSizeFlags.None)
            AutoSizeColumns(row1, row2, col1, col2, extraSpace)
        End Sub

        Public Sub AutoSizeCol(ByVal col As Integer, Optional ByVal extraSpace As Integer = 0)
            AutoSizeColumns(col, col, extraSpace)
        End Sub

        Public Sub AutoSizeRows()
            AutoSizeRowRange(0, RowList.Count - 1, 0, ColList.Count - 1, 0)
        End Sub

        Public Sub AutoSizeRows(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer,
                                ByVal extraSpace As Integer, ByVal flags As AutoSizeFlags)
            AutoSizeRowRange(row1, row2, col1, col2, extraSpace)
        End Sub

        Public Sub AutoSizeRow(ByVal row As Integer)
            AutoSizeRowRange(row, row, 0, ColList.Count - 1, 0)
        End Sub

        Public Sub BeginUpdate()
            UpdateCount += 1
        End Sub

        Public Sub EndUpdate()
            If UpdateCount > 0 Then UpdateCount -= 1
            LayoutChanged()
        End Sub
#End Region

#Region "Outline and merging"
        Public Property IsCollapsed(ByVal row As Integer) As Boolean
            Get
                Return MyBase.get_IsCollapsed(row)
            End Get
            Set(ByVal value As Boolean)
                MyBase.set_IsCollapsed(row, value)
            End Set
        End Property

        Public Property IsSubtotal(ByVal row As Integer) As Boolean
            Get
                Return RowList(row).IsNode
            End Get
            Set(ByVal value As Boolean)
                RowList(row).IsNode = value
                LayoutChanged()
            End Set
        End Property

        Public Property RowOutlineLevel(ByVal row As Integer) As Integer
            Get
                Return RowList(row).Level
            End Get
            Set(ByVal value As Integer)
                RowList(row).Level = value
                LayoutChanged()
            End Set
        End Property

        ' Shows the outline down to a level: nodes at that level or deeper collapse, the others open.
        Public Sub Outline(ByVal level As Integer)
            For Each r As Row In RowList
                If r.IsNode Then r.Collapsed = r.Level >= level
            Next
            LayoutChanged()
        End Sub

        Public Property OutlineCol As Integer
            Get
                Return OutlineColumn
            End Get
            Set(ByVal value As Integer)
                OutlineColumn = value
                Invalidate()
            End Set
        End Property

        Public Property OutlineBar As OutlineBarSettings
            Get
                Return OutlineBarMode
            End Get
            Set(ByVal value As OutlineBarSettings)
                OutlineBarMode = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property Tree As GridTree
            Get
                Return Tree_
            End Get
        End Property

        Public Property MergeCells As MergeSettings
            Get
                Return MergeMode
            End Get
            Set(ByVal value As MergeSettings)
                MergeMode = value
                Invalidate()
            End Set
        End Property

        Public Property MergeRow(ByVal row As Integer) As Boolean
            Get
                Return RowList(row).AllowMerging
            End Get
            Set(ByVal value As Boolean)
                RowList(row).AllowMerging = value
                Invalidate()
            End Set
        End Property

        Public Property MergeCol(ByVal col As Integer) As Boolean
            Get
                Return ColList(col).AllowMerging
            End Get
            Set(ByVal value As Boolean)
                ColList(col).AllowMerging = value
                Invalidate()
            End Set
        End Property

        ' Sorts the scrollable rows on the columns from Col to ColSel.
        Public WriteOnly Property Sort As SortSettings
            Set(ByVal value As SortSettings)
                If value = SortSettings.flexSortNone OrElse Not ValidCell(CurRow, CurCol) Then Return
                Dim asc As Boolean = (value Mod 2) = 1
                Dim numeric As Boolean = value = SortSettings.flexSortNumericAscending OrElse value = SortSettings.flexSortNumericDescending
                Dim ignoreCase As Boolean = value <> SortSettings.flexSortStringAscending AndAlso value <> SortSettings.flexSortStringDescending
                SortRows(CurCol, SelCol, asc, ignoreCase, numeric)
            End Set
        End Property
#End Region

#Region "Editing"
        Public Property Editable As EditableSettings
            Get
                Return EditableMode
            End Get
            Set(ByVal value As EditableSettings)
                EditableMode = value
            End Set
        End Property

        Public Property EditText As String
            Get
                Return EditorText
            End Get
            Set(ByVal value As String)
                EditorText = value
            End Set
        End Property

        Public Property ComboList As String
            Get
                Return ComboListText
            End Get
            Set(ByVal value As String)
                ComboListText = If(value, "")
            End Set
        End Property

        Public Property ColComboList(ByVal col As Integer) As String
            Get
                Return ColList(col).ComboList
            End Get
            Set(ByVal value As String)
                ColList(col).ComboList = If(value, "")
            End Set
        End Property

        Public Property ComboIndex As Integer
            Get
                Dim cb As ComboBox = TryCast(Editor, ComboBox)
                If cb Is Nothing Then Return -1
                Return cb.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                Dim cb As ComboBox = TryCast(Editor, ComboBox)
                If cb IsNot Nothing AndAlso value < cb.Items.Count Then cb.SelectedIndex = value
            End Set
        End Property

        Public Function ComboItem(ByVal index As Integer) As String
            Dim cb As ComboBox = TryCast(Editor, ComboBox)
            If cb IsNot Nothing AndAlso index >= 0 AndAlso index < cb.Items.Count Then Return CStr(cb.Items(index))
            Dim list As String() = ComboForCell(CurRow, CurCol).TrimStart("|"c).Split("|"c)
            If index >= 0 AndAlso index < list.Length Then Return list(index)
            Return ""
        End Function

        Public Sub EditCell()
            BeginEdit(CurRow, CurCol, Nothing)
        End Sub

        Public Sub StartEditing()
            BeginEdit(CurRow, CurCol, Nothing)
        End Sub

        Public Sub StartEditing(ByVal row As Integer, ByVal col As Integer)
            BeginEdit(row, col, Nothing)
        End Sub

        ' True keeps what the user typed (ValidateEdit and AfterEdit run); False drops it.
        Public Sub FinishEditing(Optional ByVal commit As Boolean = True)
            FinishEdit(commit)
        End Sub
#End Region

#Region "Appearance and behaviour settings"
        Public Property HighLight As HighLightEnum
            Get
                Return HighLightMode
            End Get
            Set(ByVal value As HighLightEnum)
                HighLightMode = value
                Invalidate()
            End Set
        End Property

        Public Property SelectionMode As SelModeSettings
            Get
                Return If(ListBoxSelection, SelModeSettings.flexSelectionListBox, SelModeSettings.flexSelectionFree)
            End Get
            Set(ByVal value As SelModeSettings)
                ListBoxSelection = value = SelModeSettings.flexSelectionListBox
                Invalidate()
            End Set
        End Property

        Public Property ExtendLastCol As Boolean
            Get
                Return ExtendLast
            End Get
            Set(ByVal value As Boolean)
                ExtendLast = value
                Invalidate()
            End Set
        End Property

        Public Property ExplorerBar As ExplorerBarSettings
            Get
                Return ExplorerBarMode
            End Get
            Set(ByVal value As ExplorerBarSettings)
                ExplorerBarMode = value
            End Set
        End Property

        Public Property DrawMode As DrawModeEnum
            Get
                Return If(OwnerDraw, DrawModeEnum.OwnerDraw, DrawModeEnum.Normal)
            End Get
            Set(ByVal value As DrawModeEnum)
                OwnerDraw = value = DrawModeEnum.OwnerDraw
                Invalidate()
            End Set
        End Property

        Public Property ShowErrors As Boolean
            Get
                Return ShowErrorMarks
            End Get
            Set(ByVal value As Boolean)
                ShowErrorMarks = value
                Invalidate()
            End Set
        End Property

        Public Property BackColorBkg As Color
            Get
                Return ColorBkg
            End Get
            Set(ByVal value As Color)
                ColorBkg = value
                Invalidate()
            End Set
        End Property

        Public Property BackColorFixed As Color
            Get
                Return ColorFixed
            End Get
            Set(ByVal value As Color)
                ColorFixed = value
                Invalidate()
            End Set
        End Property

        Public Property BackColorSel As Color
            Get
                Return ColorSel
            End Get
            Set(ByVal value As Color)
                ColorSel = value
                Invalidate()
            End Set
        End Property

        Public Property ForeColorSel As Color
            Get
                Return ColorForeSel
            End Get
            Set(ByVal value As Color)
                ColorForeSel = value
                Invalidate()
            End Set
        End Property

        Public Property GridColor As Color
            Get
                Return ColorGrid
            End Get
            Set(ByVal value As Color)
                ColorGrid = value
                Invalidate()
            End Set
        End Property

        Public Property GridColorFixed As Color
            Get
                Return ColorGridFixed
            End Get
            Set(ByVal value As Color)
                ColorGridFixed = value
                Invalidate()
            End Set
        End Property

        Public Property TreeColor As Color
            Get
                Return ColorTree
            End Get
            Set(ByVal value As Color)
                ColorTree = value
                Invalidate()
            End Set
        End Property

        Public Property ShowButtons As ShowButtonsEnum
            Get
                Return _showButtons
            End Get
            Set(ByVal value As ShowButtonsEnum)
                ' Only stored in this stub; in the C1 grid it decides when drop-down and ellipsis
                ' buttons appear in editable cells.
                _showButtons = value
            End Set
        End Property

        Public Property ShowSortPosition As ShowSortPositionEnum
            Get
                Return _showSortPosition
            End Get
            Set(ByVal value As ShowSortPositionEnum)
                ' Only stored in this stub; in the C1 grid it decides where the sort glyph is
                ' drawn in column headers.
                _showSortPosition = value
            End Set
        End Property

        Public Property AllowUserResizing As AllowUserResizeSettings
            Get
                Return _allowUserResizing
            End Get
            Set(ByVal value As AllowUserResizeSettings)
                ' Only stored in this stub; in the C1 grid it decides whether the user can resize
                ' columns and rows by dragging their edges.
                _allowUserResizing = value
            End Set
        End Property

        Public Property FocusRect As FocusRectEnum
            Get
                Return _focusRect
            End Get
            Set(ByVal value As FocusRectEnum)
                ' Only stored in this stub; in the C1 grid it decides how the focus rectangle
                ' around the cursor cell is drawn.
                _focusRect = value
            End Set
        End Property

        ' Settings the designers set that the plain painter does not vary on.
        Public Property NodeOpenPicture As Image
        Public Property NodeClosedPicture As Image
        Public Property CellButtonPicture As Image
        Public Property StyleInfo As String
        Public Property EditOptions As EditFlags
        Public Property AutoResize As Boolean
        Public Property ScrollBars As ScrollBars = ScrollBars.Both
        Public Property ScrollOptions As ScrollFlags
        Public Property TabBehavior As TabBehaviorSettings
        Public Property GridLines As GridStyleSettings = GridStyleSettings.flexGridFlat
        Public Property VisualStyle As VisualStyle
        Public Property WordWrap As Boolean
        Public Property AllowDragging As AllowDraggingEnum
        Public Property AllowSorting As AllowSortingEnum
        Public Property AllowMerging As AllowMergingEnum
        Public Property AllowResizing As AllowResizingEnum
        Public Property AllowBigSelection As Boolean = True
        Public Property AllowSelection As Boolean = True
        Public Property AllowEditing As Boolean = True
        Public Property AllowDelete As Boolean
        Public Property AutoSizeMode As AutoSizeSettings
        Public Property DragMode As DragModeEnum
        Public Property ShowThemedHeaders As ShowThemedHeadersEnum
        Public Property IgnoreDiacritics As Boolean
        Public Property BorderStyle As Util.BaseControls.BorderStyleEnum
#End Region

    End Class

End Namespace
