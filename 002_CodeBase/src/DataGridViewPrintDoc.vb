Option Strict Off
Option Explicit On

Imports System
Imports System.Management
Imports System.IO
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Web.Mail


Friend Class DataGridViewPrintDoc
    Inherits PrintDocument

    ''' <summary>
    ''' Create a new instance of DataGridViewPrintDoc
    ''' </summary>
    ''' <param name="DataGrid"></param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal DataGrid As DataGridView)

        'define the font to be used for printing to match that in DataGrid

        Dim FS As FontStyle
        FS = Nothing

        If PrintFontBold Then
            FS = FS + FontStyle.Bold
        End If
        If PrintFontItalic Then
            FS = FS + FontStyle.Italic
        End If

        PageFont = New Font(PrintFontName, PrintFontSize, FS)

        Grid = DataGrid

    End Sub

    Private CellTextPadding As Integer
    Private CellWidthPadding As Integer
    Private ColumnStart As Integer
    Private ColumnEnd As Integer
    Private CurrentDate As DateTime
    Private CurrentPoint As Point
    Private Grid As DataGridView
    Private RowStart As Integer
    Private RowEnd As Integer
    Private Origin As Point
    Private PageFont As Font
    Private PageMargin As Integer
    Private PrintedInputData As Boolean
    Private PrintedResults As Boolean
    Private PrintPreview As Boolean
    Private RealMarginBounds As Rectangle
    Private TooTall As Boolean
    Private TooWide As Boolean
    Private WorkspaceBounds As Rectangle
    Private WorkspaceMargin As Integer

    Private mPageCount As Integer

    ''' <summary>
    ''' Contains the number of pages printed
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property PageCount() As Integer
        Get
            Return mPageCount
        End Get
    End Property

    Private mDonePrinting As Boolean

    ''' <summary>
    ''' Indicates job complete
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property DonePrinting() As Boolean
        Get
            Return mDonePrinting
        End Get
    End Property

    Protected Overrides Sub OnBeginPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)

        'initialize
        MyBase.OnBeginPrint(e)

        OriginAtMargins = False

        PageMargin = 50
        WorkspaceMargin = 15

        DefaultPageSettings.Margins = New Margins(PageMargin, PageMargin, PageMargin, PageMargin)

        'determine if this is a print or print preview operation
        If e.PrintAction = PrintAction.PrintToPreview Then
            PrintPreview = True
        Else
            PrintPreview = False
        End If

        CurrentDate = DateTime.Now
        mPageCount = 0
        mDonePrinting = False

        ColumnStart = 1
        ColumnEnd = 0
        TooWide = False

        RowStart = 1
        RowEnd = 0
        TooTall = False

        PrintedInputData = False
        PrintedResults = False

        CellTextPadding = 4
        CellWidthPadding = 8

    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        MyBase.OnPrintPage(e)

        mPageCount += 1

        'a printer draws from its hard margins, the preview from the paper's edge
        If PrintPreview Then
            RealMarginBounds = e.MarginBounds
        Else
            RealMarginBounds = New Rectangle(e.MarginBounds.X - CInt(e.PageSettings.HardMarginX), e.MarginBounds.Y - CInt(e.PageSettings.HardMarginY), _
                                             e.MarginBounds.Width, e.MarginBounds.Height)
        End If
        WorkspaceBounds = New Rectangle(RealMarginBounds.X + WorkspaceMargin, RealMarginBounds.Y + WorkspaceMargin, _
                                        RealMarginBounds.Width - 2 * WorkspaceMargin, RealMarginBounds.Height - 2 * WorkspaceMargin)
        Origin = WorkspaceBounds.Location
        CurrentPoint = Origin

        PrintPageHeader(e)

        'the sections chosen on the print content form: 0 input data, 1 results
        If MainForm.PrintFormats(0).Use AndAlso Not PrintedInputData Then
            PrintInputData(e)
            PrintedInputData = True
            If MainForm.PrintFormats(1).Use AndAlso MainForm.PrintSectionsOnNewPages Then
                e.HasMorePages = True
                Exit Sub
            End If
        End If

        If MainForm.PrintFormats(1).Use Then
            If Not PrintedResults Then
                PrintResults(e)
                'PrintGrid lays out its first columns itself only on page 1
                If mPageCount > 1 Then ColumnEnd = FindMaxColumn(e, ColumnStart, TooWide)
            End If
            e.HasMorePages = PrintGrid(e)
        Else
            e.HasMorePages = False
        End If

        mDonePrinting = Not e.HasMorePages

    End Sub

    Private Sub PrintPageHeader(ByVal e As PrintPageEventArgs)

        'print a header at the top of the page
        Dim PageInfo As String
        PageInfo = AFTAppNameVer & " Results"

        'title aligned with left workspace boundary
        e.Graphics.DrawString(PageInfo, PageFont, Brushes.Black, CurrentPoint)

        'page number aligned with center workspace boundary
        PageInfo = "(" & mPageCount.ToString & ")"
        Dim PageNumStringFormat As New StringFormat
        PageNumStringFormat.Alignment = StringAlignment.Center

        e.Graphics.DrawString(PageInfo, PageFont, Brushes.Black, New Point(CurrentPoint.X + RealMarginBounds.Width / 2 - WorkspaceMargin, CurrentPoint.Y), PageNumStringFormat)

        'date aligned with right workspace boundary
        PageInfo = CurrentDate.ToString

        Dim DateStringFormat As New StringFormat
        DateStringFormat.Alignment = StringAlignment.Far
        Dim DateWidth As Single = e.Graphics.MeasureString(PageInfo, PageFont).Width

        e.Graphics.DrawString(PageInfo, PageFont, Brushes.Black, New Point(RealMarginBounds.X + RealMarginBounds.Width - WorkspaceMargin, CurrentPoint.Y), DateStringFormat)

        Dim Height As Single = e.Graphics.MeasureString(PageInfo, PageFont).Height
        CurrentPoint.Y += Height * (5 / 3)


        'draw the rectangle around the page
        e.Graphics.DrawRectangle(Pens.Black, New Rectangle(RealMarginBounds.X, RealMarginBounds.Y, RealMarginBounds.Width, CurrentPoint.Y - RealMarginBounds.Y))

        CurrentPoint.Y += Height

    End Sub

    Private Sub PrintInputData(ByVal e As PrintPageEventArgs)


        Dim PageHeaderFont As New Font(PageFont.Name, PageFont.Size, PageFont.Style Or FontStyle.Underline)


        'print a header above the data grid
        Dim HeaderText As String = "Input Data"
        e.Graphics.DrawString(HeaderText, PageHeaderFont, Brushes.Black, CurrentPoint)
        CurrentPoint.Y += e.Graphics.MeasureString(HeaderText, PageHeaderFont).Height
        PageHeaderFont.Dispose()

        'print the applicable data to be printed before the table
        HeaderText = "Calculation performed on " & CurrentDate.ToLongDateString & " at " & CurrentDate.ToLongTimeString & "."
        HeaderText += vbCrLf & "Application Version: " & AFTAppName & " " & AppVersion(3) & "." & AppVersion(4) & "." & AppVersion.Substring(5) & " " & VersionDate

        If ProjectPathName IsNot Nothing Then
            HeaderText += vbCrLf & "Input File: "
            HeaderText += ProjectPathName
        End If

        e.Graphics.DrawString(HeaderText, PageFont, Brushes.Black, CurrentPoint)
        CurrentPoint.Y += e.Graphics.MeasureString(HeaderText, PageFont).Height


        Dim PrintHeight As Single = e.Graphics.MeasureString("string", PageFont).Height
        CurrentPoint.Y += PrintHeight


        PrintInputValues(e)

    End Sub

    ''' <summary>
    ''' Prints the fluid and input value data to be printed
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrintInputValues(ByVal e As PrintPageEventArgs)
        Dim TextToPrint As String
        Dim InputMode As GlobalMod.inputmodeEnum
        InputMode = MainForm.InputMode
        TextToPrint = MainForm.Property1Name

        Dim Property1IsSatL As Boolean
        Dim Property1Type As GlobalMod.propertyEnum = MainForm.Property1Type
        Dim InputValue11, InputValue12, Property1Units As String

        InputValue11 = MainForm.Property1Value1.ToString
        InputValue12 = MainForm.Property1Value2.ToString
        Property1Units = MainForm.Property1Units

        'A range of saturation values is not to be printed
        Dim Property2Name As String
        Dim Property2Type As GlobalMod.propertyEnum
        Dim InputValue21, InputValue22, Property2Increment, Property2Units As String

        Property2Name = MainForm.Property2Name
        Property2Type = MainForm.Property2Type
        InputValue21 = MainForm.Property2Value1.ToString
        InputValue22 = MainForm.Property2Value2.ToString
        Property2Increment = MainForm.Property2Increment.ToString
        Property2Units = MainForm.Property2Units

        Property1IsSatL = False
        If Property1Type = GlobalMod.propertyEnum.propertySaturatedLiquid OrElse Property1Type = GlobalMod.propertyEnum.propertySaturatedVapor Then
            Property1IsSatL = True
        End If

        Dim Property2IsSatL As Boolean = False
        If Property2Type = GlobalMod.propertyEnum.propertySaturatedLiquid OrElse Property2Type = GlobalMod.propertyEnum.propertySaturatedVapor Then
            Property2IsSatL = True
        End If

        'the first entry is the fluid name
        Dim Str As String = "Fluid = " & MainForm.TVW_ProjectFluids.Nodes(0).Text

        'add mixture composition
        If MainForm.FluidType = Fluid.FluidTypes.Mixture Then

            For I As Integer = 0 To MainForm.TVW_ProjectFluids.Nodes(0).Nodes.Count - 1
                Str &= vbCrLf & Space(8) & vbTab & ChrW(&H2022) & " " & MainForm.TVW_ProjectFluids.Nodes(0).Nodes(I).Text
            Next


        End If

        Str &= vbCrLf & vbCrLf

        Select Case InputMode

            Case GlobalMod.inputmodeEnum.inputmodeSingle


                Str &= TextToPrint

                If Property1IsSatL = False Then
                    Str &= " = " & InputValue11 & " " & Property1Units
                End If
                Str &= vbCrLf & Property2Name
                If Property2IsSatL = False Then
                    Str &= " = " & InputValue21 & " " & Property2Units
                End If

            Case GlobalMod.inputmodeEnum.inputmodeTwoPoints


                Str &= TextToPrint

                If Property1IsSatL = False Then
                    Str &= " 1st Point = " & InputValue11 & " " & Property1Units
                    Str &= vbCrLf & TextToPrint & " 2nd Point = " & InputValue12 & " " & Property1Units

                End If
                Str &= vbCrLf & Property2Name
                If Property2IsSatL = False Then
                    Str &= " 1st Point = " & InputValue21 & " " & Property2Units
                    Str &= vbCrLf & Property2Name & " 2nd Point = " & InputValue22 & " " & Property2Units

                End If
            Case GlobalMod.inputmodeEnum.inputmode2ndRange


                Str &= TextToPrint
                If Property1IsSatL = False Then
                    Str &= " = " & InputValue11 & " " & Property1Units
                End If
                Str &= vbCrLf & Property2Name
                Str &= " Start = " & InputValue21 & " " & Property2Units
                Str &= vbCrLf & Property2Name & " End = " & InputValue22 & " " & Property2Units
                Str &= vbCrLf & Property2Name & " Increment = " & Property2Increment & " " & Property2Units

        End Select

        e.Graphics.DrawString(Str, PageFont, Brushes.Black, CurrentPoint)

        CurrentPoint.Y += e.Graphics.MeasureString(Str, PageFont).Height

        Dim PrintHeight As Single

        PrintHeight = e.Graphics.MeasureString("string", PageFont).Height
        CurrentPoint.Y += PrintHeight

    End Sub

    Private Sub PrintResults(ByVal e As PrintPageEventArgs)

        Dim PageHeaderFont As New Font(PageFont.Name, PageFont.Size, PageFont.Style Or FontStyle.Underline)

        Dim HeaderText As String = "Results"
        e.Graphics.DrawString(HeaderText, PageHeaderFont, Brushes.Black, CurrentPoint)

        CurrentPoint.Y += e.Graphics.MeasureString(HeaderText, PageHeaderFont).Height
        PageHeaderFont.Dispose()

        Dim PrintHeight As Single = e.Graphics.MeasureString("string", PageFont).Height
        CurrentPoint.Y += PrintHeight / 4

        PrintedResults = True

    End Sub

    Private Function PrintGrid(ByVal e As PrintPageEventArgs) As Boolean

        'print as much of the data grid as you can
        Dim FirstTimeThru As Boolean = True
        If mPageCount = 1 Then
            FirstTimeThru = False
        End If
        Do

            If Not FirstTimeThru Then
                If TooWide Then 'set up to print table in next group of columns
                    ColumnStart = ColumnEnd + 1
                    If ColumnStart > Grid.Columns.Count - 1 Then
                        'if about to print last column, start at beginning and wrap top
                        ColumnStart = 1
                    End If
                    ColumnEnd = FindMaxColumn(e, ColumnStart, TooWide)

                    Dim MaxRow As Integer = FindMaxRow(e, RowStart, False)
                    If RowStart > MaxRow OrElse MaxRow < RowEnd Then
                        Return True
                    End If


                ElseIf TooTall Then 'set up to print next page of data
                    ColumnStart = ColumnEnd + 1
                    If ColumnStart > Grid.Columns.Count - 1 Then
                        'if about to print last column, start at beginning and wrap top
                        ColumnStart = 1
                    End If
                    ColumnEnd = FindMaxColumn(e, ColumnStart, TooWide)

                    RowStart = RowEnd + 1
                    If RowStart > Grid.Rows.Count - 1 Then
                        'if about to print last row, start at first data row
                        RowStart = 1
                    End If

                    Dim NewRowEnd As Integer = FindMaxRow(e, RowStart, TooTall)
                    If RowStart <= NewRowEnd Then
                        RowEnd = NewRowEnd
                    Else

                        Return True

                    End If


                Else
                    'neither too wide nor too tall
                    ColumnStart = ColumnEnd + 1
                    If ColumnStart > Grid.Columns.Count - 1 Then
                        'if about to print last column, start at beginning and wrap top
                        ColumnStart = 1
                    End If
                    ColumnEnd = FindMaxColumn(e, ColumnStart, TooWide)

                    RowStart = RowEnd + 1
                    If RowStart > Grid.Rows.Count - 1 Then
                        'if about to print last row, start at first data row
                        RowStart = 1
                    End If

                    RowEnd = FindMaxRow(e, RowStart, TooTall)


                End If


            ElseIf RowStart > RowEnd Then
                RowEnd = FindMaxRow(e, RowStart, TooTall)
            End If

            'end of "If FirstTimeThru"
            FirstTimeThru = False

            PrintGridHeaders(e, ColumnStart, ColumnEnd, RowStart, RowEnd)
            PrintGridValues(e, ColumnStart, ColumnEnd, RowStart, RowEnd)

        Loop While TooWide OrElse TooTall

        Return False

    End Function


    Private Function PrintGridHeaders(ByVal e As PrintPageEventArgs, ByVal ColumnStart As Integer, ByVal ColumnEnd As Integer, ByVal RowStart As Integer, ByVal RowEnd As Integer) As Boolean

        'mark y coordinate for row label column down shift
        Dim CoordY As Integer = CurrentPoint.Y

        'size object (cell) with contents
        Dim Siz As Size = Grid(0, 0).Size

        'first print column headers
        PrintGridColumnHeaders(e, ColumnStart, ColumnEnd)

        'shift down one row while resetting x to origin
        CurrentPoint.X = Origin.X
        CurrentPoint.Y += Grid(0, 0).Size.Height

        'next print row labels 
        PrintGridRowHeaders(e, RowStart, RowEnd)

        'shift right one column while resetting y, taking into acocunt the cell with the row label contents
        CurrentPoint.X = Origin.X + Siz.Width + CellWidthPadding
        CurrentPoint.Y = CoordY + Siz.Height

        Return True

    End Function


    Private Sub PrintGridColumnHeaders(ByVal e As PrintPageEventArgs, ByVal StartIndex As Integer, ByVal EndIndex As Integer)

        'column headers are in the first row of the control

        'quit if given bad column index range
        If StartIndex < 1 Then
            Exit Sub
        End If
        If StartIndex > EndIndex Then
            Exit Sub
        End If
        If EndIndex >= Grid.Columns.Count Then
            Exit Sub
        End If

        'get the cell
        Dim SelectedCell As DataGridViewCell = Grid(0, 0)

        'skip position occupied by row label cell
        PrintCell(e, SelectedCell, CurrentPoint)
        CurrentPoint.X += SelectedCell.Size.Width + CellWidthPadding

        'loop and print 
        For I As Integer = StartIndex To EndIndex
            'get the cell
            SelectedCell = Grid(I, 0)

            'print the curent cell
            PrintCell(e, SelectedCell, CurrentPoint)
            CurrentPoint.X += SelectedCell.Size.Width + CellWidthPadding

        Next

    End Sub


    Private Sub PrintGridRowHeaders(ByVal e As PrintPageEventArgs, ByVal StartIndex As Integer, ByVal EndIndex As Integer)

        'row labels lie in the first column

        'quit if given a bad row index range
        If StartIndex < 1 Then
            Exit Sub
        End If
        If StartIndex > EndIndex Then
            Exit Sub
        End If
        If EndIndex >= Grid.Rows.Count Then
            Exit Sub
        End If

        For I As Integer = StartIndex To EndIndex

            'get the cell
            Dim SelectedCell As DataGridViewCell = Grid(0, I)

            'print the cell
            PrintCell(e, SelectedCell, CurrentPoint)
            CurrentPoint.Y += SelectedCell.Size.Height

        Next

    End Sub


    Private Sub PrintGridValues(ByVal e As PrintPageEventArgs, ByVal ColStartIndex As Integer, ByVal ColEndIndex As Integer, ByVal RowStartIndex As Integer, ByVal RowEndIndex As Integer)

        'quit with bad column index range
        If ColStartIndex < 1 Then Exit Sub
        If ColStartIndex > ColEndIndex Then Exit Sub
        If ColEndIndex >= Grid.Columns.Count Then Exit Sub
        'quit with bad row index range
        If RowStartIndex < 1 Then Exit Sub
        If RowStartIndex > RowEndIndex Then Exit Sub
        If RowEndIndex >= Grid.Rows.Count Then Exit Sub

        'hold the left starting x coordinate
        'For some reason, the value of currentpoint.x is not completely reset when exiting this proc
        Dim CoordX As Integer = CurrentPoint.X

        'hold dimensions of a cell to move thru grid
        Dim Siz As Size = Grid(0, 0).Size

        'step thru the rows
        For I As Integer = RowStartIndex To RowEndIndex

            Dim SelectedCell As DataGridViewCell = Nothing
            'step thru the columns
            For J As Integer = ColStartIndex To ColEndIndex

                'print cell
                SelectedCell = Grid(J, I)
                PrintCell(e, SelectedCell, CurrentPoint)

                'step  location one column over
                CurrentPoint.X += SelectedCell.Size.Width + CellWidthPadding
            Next

            'step  location one row down and reset the x coordinate
            CurrentPoint.X = CoordX
            CurrentPoint.Y += SelectedCell.Size.Height

        Next

        'step location back to the origin column, one row below the table
        CurrentPoint.X = Origin.X
        CurrentPoint.Y += Siz.Height

    End Sub

    Private Sub PrintCell(ByVal e As PrintPageEventArgs, ByVal Cell As DataGridViewCell, ByVal Location As Point)

        'find the background color for this cell
        Dim B As Color = Cell.InheritedStyle.BackColor

        'create a rectangle object based upon cell dimensions
        Dim R As Rectangle = New Rectangle(Location.X, Location.Y, Cell.Size.Width + CellWidthPadding, Cell.Size.Height)

        'create its background color
        Using BackBrush As New SolidBrush(B)
            e.Graphics.FillRectangle(BackBrush, R)
        End Using

        'draw the rectanglular board for the cell
        e.Graphics.DrawRectangle(Pens.Black, R)

        'print the text, only if there is some there
        If Cell.Value IsNot Nothing AndAlso Cell.Value.ToString.Length > 0 Then

            Dim F As Font = Cell.InheritedStyle.Font
            Dim s As String = Cell.Value.ToString
            Dim C As Color = Cell.InheritedStyle.ForeColor
            Dim Loc As New Point(Location.X, Location.Y + Cell.Size.Height / 2)
            Dim Format As StringFormat = New StringFormat

            Format.LineAlignment = StringAlignment.Center


            'add offset if right or center aligned
            If Cell.InheritedStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                Format.Alignment = StringAlignment.Far
                Loc.X += (R.Width - CellTextPadding)
            ElseIf Cell.InheritedStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                Format.Alignment = StringAlignment.Center
                Loc.X += CellTextPadding / 2 + R.Width / 2
            Else
                Format.Alignment = StringAlignment.Near
                Loc.X += CellTextPadding
            End If

            Using TextBrush As New SolidBrush(C)
                e.Graphics.DrawString(s, F, TextBrush, Loc, Format)
            End Using
            Format.Dispose()

        End If

    End Sub

    Private Function FindMaxColumn(ByVal e As PrintPageEventArgs, ByVal StartIndex As Integer, Optional ByRef TooWide As Boolean = False) As Integer

        'quit with bad index
        If StartIndex < 1 OrElse StartIndex > Grid.Columns.Count - 1 Then
            Return Nothing
        End If

        'start one column before first
        'begin by taking into account the page up to the current data columns
        'find out how wide column title column is. begin width currently printed + width of row header column
        'set max width as current page edge
        'step thru columns starting with first data column
        'on each step of the way add current column's width to width counter
        'keep stepping until width of columns till then > current page edge, then quit
        'or reach last column and quit

        Dim ColumnIndexStart As Integer = StartIndex - 1
        Dim MaxWidthOnPage As Integer = WorkspaceBounds.Width - WorkspaceMargin
        Dim WidthCurrentlyPrinted As Integer = CurrentPoint.X + Grid(0, 0).Size.Width

        For I As Integer = StartIndex To Grid.Columns.Count - 1
            Dim Colwidth As Integer = Grid(I, 0).Size.Width
            WidthCurrentlyPrinted += Colwidth

            'include this column if it falls within the current page
            If WidthCurrentlyPrinted <= MaxWidthOnPage Then
                ColumnIndexStart += 1
            Else

                TooWide = True
                Return ColumnIndexStart
            End If
        Next

        TooWide = False
        Return ColumnIndexStart

    End Function

    Private Function FindMaxRow(ByVal e As PrintPageEventArgs, ByVal StartIndex As Integer, Optional ByRef TooTall As Boolean = False) As Integer

        'quit with bad index
        If StartIndex < 1 OrElse StartIndex > Grid.Rows.Count - 1 Then
            Return Nothing
        End If

        'similar to findmaxcolumn
        Dim RowIndexStart As Integer = StartIndex - 1
        Dim HeightCurrentlyPrinted As Integer
        Dim MaxHeightOnPage As Integer

        MaxHeightOnPage = WorkspaceBounds.Bottom
        HeightCurrentlyPrinted = CurrentPoint.Y + Grid(0, 0).Size.Height

        For J As Integer = StartIndex To Grid.Rows.Count - 1

            Dim RowHeight As Integer = Grid(0, J).Size.Height

            HeightCurrentlyPrinted += RowHeight

            'include this row if it falls within the current page
            If HeightCurrentlyPrinted <= MaxHeightOnPage Then
                RowIndexStart += 1
            Else

                TooTall = True
                Return RowIndexStart
            End If

        Next

        TooTall = False
        Return RowIndexStart
    End Function



End Class
