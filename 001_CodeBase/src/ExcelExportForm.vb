' Shows the export data in a grid so the user can hide category columns, then writes the shown
' columns to an Excel workbook through COM interop. The constructor fills DisplayOrder and loads
' it into GRD_DisplayOrder, whose hidden column 0 aligns the grid columns with row data. The
' right-click menu and selection handler work on that grid only. On export,
' ReadDisplayOrderFromGrid copies the grid's order and visibility back into DisplayOrder, and
' ExportToWorkbook writes headers, category names and item rows in that order.
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid.Classic
Imports Excel = Microsoft.Office.Interop.Excel


Friend Class ExcelExportForm
    Inherits System.Windows.Forms.Form

    Private ExportData As ExcelExportData
    ''' <summary>
    ''' One entry per category, so its length always equals ExportData.Categories.Length; Item1
    ''' indexes both Categories and each item array.
    ''' </summary>
    Private DisplayOrder() As Tuple(Of Integer, Boolean) 'Item1 = index, Item2 = whether shown

    Friend Sub New(ExportData As ExcelExportData)

        InitializeComponent()
        SetFonts(Me)
        ' Keeps the designer size as the smallest size the user can shrink the form to.
        MinimumSize = Size

        Me.ExportData = ExportData
        ' Starts with categories in their original order, all shown, before the grid is built from
        ' this array.
        ReDim DisplayOrder(ExportData.Categories.Length - 1)
        For i As Integer = 0 To DisplayOrder.Length - 1
            DisplayOrder(i) = New Tuple(Of Integer, Boolean)(i, True)
        Next
        GRD_DisplayOrder.VisualStyle = GlobalMod.FORMMDI.GridStyle
        GRD_DisplayOrder.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        GRD_DisplayOrder.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        GRD_DisplayOrder.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        LoadDisplayOrderIntoGrid()

    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub BTN_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Export.Click

        Dim Save As Windows.Forms.SaveFileDialog
        Dim Result As DialogResult
        Dim AllHidden As Boolean
        Dim Success As Boolean

        'Check at least one column visible
        AllHidden = True
        ' Column 0 is skipped because it is always hidden and holds no category.
        For i As Integer = 1 To GRD_DisplayOrder.Cols - 1
            If Not GRD_DisplayOrder.ColHidden(i) Then
                AllHidden = False
                Exit For
            End If
        Next
        If AllHidden Then
            MsgBox("You must select at least one category to be displayed.", vbExclamation, AFTAppName)
            Exit Sub
        End If

        'Get file to export to
        Save = New Windows.Forms.SaveFileDialog()
        Save.Title = "Export"
        Save.Filter = "Excel Workbook (*.xlsx)|*.xlsx|Excel 97-2003 Workbook (*.xls)|*.xls"
        Result = Save.ShowDialog()
        Select Case Result
            Case Windows.Forms.DialogResult.OK
            Case Else
                Exit Sub
        End Select

        'Run export
        Cursor.Current = Cursors.WaitCursor
        Success = ExportToWorkbook(Save.FileName)
        ' Forcing a collection releases the wrappers around Excel objects so the Excel process
        ' started by the export can exit.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Cursor.Current = Cursors.Default

        'Close
        If Success Then
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns False with a message when the file cannot be opened. Errors while writing close the
    ''' workbook unsaved, quit Excel and are rethrown to the caller.
    ''' </summary>
    Private Function ExportToWorkbook(ByVal FilePath As String) As Boolean

        'Returns True if successful, else False
        'Opens Excel to work (else COM interop will crash, even if exception caught)

        Dim IsNewSpreadsheet As Boolean = False
        Dim ExcelApp As Excel.Application
        Dim xlBook As Excel.Workbook
        Dim xlSheet As Excel.Worksheet
        Dim xlFormat As Excel.XlFileFormat
        Dim xlRowOffset As Integer
        Dim xlRow As Integer
        Dim xlRange As Excel.Range
        Dim xlCol As Integer
        Dim xlColWidthPixels As Integer

        'Set the display order into 'DisplayOrder'
        ReadDisplayOrderFromGrid()

        'Start Excel and get Application object.
        'Based on: http://support.microsoft.com/kb/306022
        ' Starts a new Excel rather than attaching to an already running one.
        ExcelApp = New Excel.Application
        If ExcelApp Is Nothing Then
            MsgBox("Excel could not be started.", vbExclamation, AFTAppName)
            Return False
        End If
        ' Also suppresses other Excel prompts, such as the format warning when saving as .xls.
        ExcelApp.DisplayAlerts = False 'Don't show overwrite dialog

        'Find file format
        Select Case IO.Path.GetExtension(FilePath).ToLower
            Case ".xlsx"
                xlFormat = Excel.XlFileFormat.xlOpenXMLWorkbook
            Case ".xls"
                xlFormat = Excel.XlFileFormat.xlWorkbookNormal
            ' An unknown extension is saved as .xlsx under the name the user typed.
            Case Else
                If Not EXE_Mode Then
                    'Should never happen
                End If
                'Assume xlsx
                xlFormat = Excel.XlFileFormat.xlOpenXMLWorkbook
        End Select

        'Start new workbook
        Try
            ' An existing workbook is written into in place and keeps its own format; xlFormat is
            ' only used for a new workbook.
            If IO.File.Exists(FilePath) Then
                xlBook = ExcelApp.Workbooks.Open(FilePath)
            Else
                xlBook = ExcelApp.Workbooks.Add 'New workbook
                IsNewSpreadsheet = True
            End If
        Catch ex As COMException 'Spreadsheet locked by another process etc
            MsgBox("The selected spreadsheet is locked. Make sure it is not already open in Excel.", vbExclamation, AFTAppName)
            'Cleanup
            If xlBook IsNot Nothing Then
                xlBook.Close()
            End If
            ExcelApp.Quit()
            Return False
        End Try

        Try
        'Start on the first sheet
        xlSheet = xlBook.Worksheets(1)
        xlRowOffset = 1
        xlCol = 1

        'Write headers
        If ExportData.Headers.Length > 0 Then
            For xlRow = 0 To ExportData.Headers.Length - 1
                For i As Integer = 0 To ExportData.Headers(xlRow).Length - 1
                    xlRange = xlSheet.Cells(xlRowOffset, i + 1)
                    xlRange.Value = ExportData.Headers(xlRow)(i)
                Next
                xlRowOffset += 1
            Next
        End If

        'Write category names and column formats
        For i As Integer = 0 To DisplayOrder.Length - 1
            If Not DisplayOrder(i).Item2 Then
                Continue For 'Column hidden
            End If
            xlRange = xlSheet.Cells(xlRowOffset, xlCol)
            xlRange.Value = ExportData.Categories(DisplayOrder(i).Item1)
            ' Reads the width of the grid column at the same display position, so Excel columns
            ' match what the user saw.
            xlColWidthPixels = GRD_DisplayOrder.ColWidth(i + 1) 'GRD_DisplayOrder col 0 = row heading
            ' Maps pixels to Excel character units with floating division. A 100 pixel column
            ' gives (100 - 12 + 5) / 7 + 3, about 16.3 characters.
            xlRange.ColumnWidth = ((xlColWidthPixels - 12 + 5) / 7) + 3 'Convert pixels to characters
            xlCol += 1
        Next
        xlRowOffset += 1

        'Write items
        xlCol = 1
        ' Each item is an object array indexed like Categories; DisplayOrder picks and orders its
        ' values, skipping hidden ones.
        For Each Item() As Object In ExportData.Items
            For i As Integer = 0 To DisplayOrder.Length - 1
                If Not DisplayOrder(i).Item2 Then
                    Continue For 'Column hidden
                End If
                xlRange = xlSheet.Cells(xlRowOffset, xlCol)
                xlRange.Value = Item(DisplayOrder(i).Item1)
                xlCol += 1
            Next
            xlRowOffset += 1
            xlCol = 1
        Next

        'Finish
        If IsNewSpreadsheet Then
            xlBook.SaveAs(FilePath, xlFormat)
        End If
        ' For an existing file this save writes to the path it was opened from.
        xlBook.Close(SaveChanges:=True)
        ExcelApp.Quit()
        Catch
            'Cleanup
            Try
                ' The nested Finally makes Excel quit even if closing the workbook throws.
                xlBook.Close(SaveChanges:=False)
            Finally
                ExcelApp.Quit()
            End Try
            Throw
        End Try

        MsgBox("Cost data has been exported to '" & FilePath & "'", vbInformation, AFTAppName)
        Return True

    End Function

    Private Sub LoadDisplayOrderIntoGrid()

        'Create and populate grid with the display order and isHidden status,
        'so that order/show/hide can be changed via UI.

        Dim G As System.Drawing.Graphics
        Dim NewLen As Integer
        Dim C, R As Integer
        Dim Col, Row As Integer 'Within GRD_DisplayOrder
        Dim CellFont As Font
        Dim MaxLen, WidthNeeded As Integer

        'Create and populate grid
        GRD_DisplayOrder.Clear()
        ' Column 0 is an extra spacer, so category k in display order is grid column k + 1 and
        ' item n is grid row n + 1.
        GRD_DisplayOrder.Cols = ExportData.Categories.Length + 1
        GRD_DisplayOrder.Rows = ExportData.Items.Count + 1
        GRD_DisplayOrder.ColHidden(0) = True 'To be in line with row data
        For Col = 0 To DisplayOrder.Length - 1
            Row = 0
            C = Col + 1
            R = DisplayOrder(Col).Item1
            GRD_DisplayOrder.TextMatrix(Row, C) = ExportData.Categories(R)
            ' Stores the category index in the header cell's data so ReadDisplayOrderFromGrid can
            ' rebuild DisplayOrder from the grid.
            GRD_DisplayOrder.Cell(CellPropertySettings.flexcpData, Row, C) = R
            GRD_DisplayOrder.ColHidden(C) = Not DisplayOrder(Col).Item2
        Next
        For Row = 0 To ExportData.Items.Count - 1
            For Col = 0 To DisplayOrder.Length - 1
                C = Row + 1
                R = Col + 1
                ' Looks up the category index for this display position so each item value is
                ' placed under its own header.
                NewLen = DisplayOrder(Col).Item1
                GRD_DisplayOrder.TextMatrix(C, R) = CStr(ExportData.Items(Row)(NewLen))
            Next
        Next

        'Size columns
        G = CreateGraphics()
        For Col = 1 To GRD_DisplayOrder.Cols - 1
            MaxLen = 0
            ' Measures the header and every item cell, so the widest text in the column sets its
            ' width, plus 8 pixels of padding.
            For Row = 0 To GRD_DisplayOrder.Rows - 1
                CellFont = CType(GRD_DisplayOrder.Cell(CellPropertySettings.flexcpFont, Row, Col), Font)
                WidthNeeded = CInt(G.MeasureString(GRD_DisplayOrder.TextMatrix(Row, Col), CellFont).Width)
                MaxLen = Math.Max(WidthNeeded, MaxLen)
            Next
            GRD_DisplayOrder.ColWidth(Col) = MaxLen + 8
        Next
        G.Dispose()

    End Sub

    Private Sub ReadDisplayOrderFromGrid()

        'Reads display order from GRD_DisplayOrder.

        Dim CategoryIndex As Integer 'ExportData.Categories() index
        Dim GridRow, GridCol As Integer
        Dim IsVisible As Boolean

        For GridCol = 0 To DisplayOrder.Length - 1
            GridRow = 0
            ' Only row 0 is read because that is where LoadDisplayOrderIntoGrid stored each
            ' column's category index.
            CategoryIndex = CInt(GRD_DisplayOrder.Cell(CellPropertySettings.flexcpData, GridRow, GridCol + 1))
            IsVisible = Not GRD_DisplayOrder.ColHidden(GridCol + 1)
            DisplayOrder(GridCol) = New Tuple(Of Integer, Boolean)(CategoryIndex, IsVisible)
        Next

    End Sub

    Private Sub GRD_DisplayOrder_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_DisplayOrder.MouseClick

        'Show column visibility context menu on a column menu
        Dim Col As Integer
        Dim MnuItem As ToolStripMenuItem

        ' Rebuilds the menu on each right-click so it lists every category with a check mark for
        ' each shown column.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            MNU_GridContextMenu.Items.Clear()
            For Col = 1 To GRD_DisplayOrder.Cols - 1
                MnuItem = CType(MNU_GridContextMenu.Items.Add(GRD_DisplayOrder.TextMatrix(0, Col)), ToolStripMenuItem)
                MnuItem.Tag = Col
                MnuItem.Checked = Not GRD_DisplayOrder.ColHidden(Col)
                ' New menu items are created each time, so each one gets its own handler.
                AddHandler MnuItem.Click, AddressOf MNU_GridContextMenu_Item_Click
            Next
            MNU_GridContextMenu.Show(System.Windows.Forms.Cursor.Position)
        End If

    End Sub

    Private Sub MNU_GridContextMenu_Item_Click(sender As Object, e As EventArgs)

        'Respond to toggle visibility of 'Select Columns' grid
        Dim MnuItem As ToolStripMenuItem

        MnuItem = CType(sender, ToolStripMenuItem)
        ' Checked still holds the state from before the click, so a checked (shown) column becomes
        ' hidden and an unchecked one is shown again.
        GRD_DisplayOrder.ColHidden(CInt(MnuItem.Tag)) = MnuItem.Checked

    End Sub

    Private Sub GRD_DisplayOrder_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_DisplayOrder.SelChange
        ' Moves the selection to the hidden corner cell so no visible cell stays highlighted.
        GRD_DisplayOrder.Select(0, 0)
    End Sub

End Class
