' Builds and sends print jobs for the application's main windows. PrintReport reads which primary
' window is active and assembles an AFTDiagram for it: a copy of the workspace diagram, captured
' graph bitmaps, or text and grids queued by SetContent and AddText. It applies a clone of the
' matching PrintPageConfigs entry, prints, then clones the diagram's setup back so the settings
' carry to the next print. PrintPageConfigsInitialize must fill PrintPageConfigs before
' PrintReport runs, since PrintReport indexes entries 1 to 5 directly. PrinterCancelCheck keeps
' one shared CancelForm across page-generation calls, and other helpers lay out grids through a
' VSPrinter control, pick export file names and turn printer error codes into text.
Option Compare Text

#Region " Direct Link Imports "
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid.Classic
Imports Northwoods.Go
Imports System.Drawing.Printing
#End Region

Module PrinterMod
    ''' <summary>
    ''' Six page setups indexed by window: 1 workspace, 2 model data, 3 output, 4 graph results, 5
    ''' visual results. PrintReport reads a slot before printing and writes it back afterward; index
    ''' 0 only ever gets the constructor's defaults here.
    ''' </summary>
    Public PrintPageConfigs As New List(Of RENVEVIAPageConfig)

#Region "Enums"
    ''' <summary>
    ''' Passed by PrintReport and PrintGeneralGraph into the page setup's ExportAs; none is the
    ''' default both use when the caller does not ask for an export.
    ''' </summary>
    Enum ExportEnum
        none = 0
        pdf = 1
        word = 2
        excel = 3
        jpg = 4
    End Enum
    Public Enum PrintSectionFlags
        PRINT_GENERAL
        PRINT_PIPES
        PRINT_JUNCTIONS
        PRINT_SPECIAL
    End Enum
    Public Enum prntEnum
        prntAllObjects
        prntSelectedObjects
        prntCopyObjects
        prntFileObjects
    End Enum
#End Region

    ''' <summary>
    ''' Shared by every PrinterCancelCheck call and created on the first one.
    ''' </summary>
    Public PrinterCancel As CancelForm
    Public PrinterDoc As Drawing.Printing.PrintDocument

#Region "Printing Form submission/cancellation"

    ''' <summary>
    ''' Returns True when page generation should stop. The first call, made while PrinterCancel is
    ''' Nothing, only creates, shows and owns the cancel form and returns False. Later calls stop on
    ''' a Cancel result or once PageNumber reaches maxPage, and a maxPage of -1 turns the page limit
    ''' off. Example: with maxPage 5, PageNumber 5 stops, while PageNumber 4 shows "Generating
    ''' Page...4" and returns False. Any exception is swallowed and the call returns False.
    ''' </summary>
    Function PrinterCancelCheck(ByVal ownerForm As Form, ByVal PageNumber As Integer, ByVal maxPage As Integer) As Boolean

        Try

            ' Nothing here sets PrinterCancel back to Nothing, so the same form and its
            ' DialogResult carry over to every later check.
            If PrinterCancel Is Nothing Then
                PrinterCancel = New CancelForm
                PrinterCancel.Show()
                PrinterCancel.ShowGenericMessage("Processing Print", "Initializing Print...", True)
                PrinterCancel.Owner = ownerForm
            Else
                If PrinterCancel.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    ' User has canceled printing.
                    My.Application.DoEvents()
                    Return True
                ElseIf PageNumber >= maxPage And maxPage <> -1 Then
                    My.Application.DoEvents()
                    Return True
                Else
                    ' Re-shows the form if it was hidden between pages, then refreshes the owner
                    ' so the new page message is painted.
                    PrinterCancel.Visible = True
                    PrinterCancel.ShowGenericMessage(AFTAppName, "Generating Page..." & PageNumber, True)
                    ownerForm.Refresh()
                End If
            End If

        Catch ex As Exception
        End Try

        Return False

    End Function
#End Region

#Region "UNUSED Code"

    ''' <summary>
    ''' Writes a C1FlexGridClassic to a VSPrinter as a ruled table. Grids too wide for the page are
    ''' split into blocks of columns that fit between the margins, and column 0 is repeated as a row
    ''' label at the left of each block. Each column is as wide as its widest text plus two
    ''' character widths. Empty columns get width 0 unless PrintBlankColumns is set. Row 0 headers
    ''' are split on CR-LF into up to three lines and centred; cell text is right-aligned. StartRow
    ''' 0 prints rows 1 to the last, and any other value prints only that row.
    ''' </summary>
    Private Sub PrintGridFormatted(ByRef Grid1 As C1FlexGridClassic, ByRef vsprinter1 As AXVSPrinter8Lib.AXVSPrinter, ByRef PrimaryWindowFlag As Integer, ByRef PrintLines As Boolean, ByRef NumHeaderLines As Integer, ByRef PrintBlankColumns As Boolean, Optional ByRef GridTitle As String = "", Optional ByRef StartRow As Integer = 0)
        Dim c1, r1, cntr, ColCntr, Lines As Integer
        Dim VSPText As String
        Dim CurrentY As Integer
        Dim RowHeight As Single
        Dim ColWidth() As Single
        Dim MaxColWidth As Single
        Dim SingleW As Single
        Dim TextWidth As Single
        Dim CurrentX As Single
        Dim ColEnd As Single
        Dim ColOK As Integer, RowOK As Integer, c As Integer, r As Integer
        Dim CurrentCol As Single
        Dim EndRow As Integer

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '' Find column width for each column. 
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        If Grid1.Cols < 2 Then
            Exit Sub
        End If

        ReDim ColWidth(Grid1.Cols - 1)

        Dim ColStart() As Single
        ReDim ColStart(Grid1.Cols - 1)

        Dim StrTemp2 As String
        Dim Pos As Integer
        Dim HeaderLines(,) As String
        ReDim HeaderLines(Grid1.Cols - 1, 3)

        Dim Y1 As Single
        Dim Y2 As Single
        Dim Start As Single
        Dim ColOld As Single
        Dim CurrentRow As Integer
        Dim HeaderCntr As Integer
        Dim LineSav As Single
        Dim FMinorHeight As Single
        Dim FMinorWidth As Single
        Dim MaxCol As Single

        ' The height and width of the letter A are the unit for padding, row spacing and rule
        ' offsets throughout.
        FMinorHeight = vsprinter1.TextHeight("A")
        FMinorWidth = vsprinter1.TextWidth("A")

        ColStart(0) = 0
        ColWidth(0) = 0
        ' ColStart(c) holds the cumulative right edge of column c, not its left edge. Example:
        ' widths 10, 0, 30 give ColStart 10, 10, 40, so a zero-width column takes no room.
        For c = 0 To Grid1.Cols - 1

            If PrintBlankColumns = True Then
                ColWidth(c) = FindMaxColumnWidth(Grid1, vsprinter1, c) + 2 * FMinorWidth
            ElseIf ColumnEmpty(Grid1, c) = 0 Then
                ColWidth(c) = FindMaxColumnWidth(Grid1, vsprinter1, c) + 2 * FMinorWidth
            Else
                ColWidth(c) = 0
            End If

            If c > 0 Then
                ColStart(c) = ColStart(c - 1) + ColWidth(c)
            Else
                ColStart(c) = ColWidth(c)
            End If

            StrTemp2 = Grid1.TextMatrix(0, c)
            Pos = InStr(StrTemp2, vbCrLf, CompareMethod.Text)
            If Pos = 0 And ColWidth(c) > 0 Then
                HeaderLines(c, 1) = Trim(StrTemp2)
                HeaderLines(c, 2) = ""
                HeaderLines(c, 3) = ""
            ElseIf ColWidth(c) > 0 Then
                HeaderLines(c, 1) = Trim(Left(StrTemp2, Pos - 1))
                StrTemp2 = Trim(RightX(StrTemp2, Pos + 1))
                Pos = InStr(StrTemp2, vbCrLf, CompareMethod.Text)
                If Pos = 0 Then
                    HeaderLines(c, 2) = Trim(StrTemp2)
                    HeaderLines(c, 3) = ""
                Else
                    HeaderLines(c, 2) = Trim(Left(StrTemp2, Pos - 1))
                    StrTemp2 = Trim(RightX(StrTemp2, Pos + 1))
                    HeaderLines(c, 3) = Trim(StrTemp2)
                End If
            Else
                HeaderLines(c, 1) = ""
                HeaderLines(c, 2) = ""
                HeaderLines(c, 3) = ""
            End If

        Next c

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''  find number of columns in printed row.  
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        With vsprinter1
            ColOld = 1
            c = 1
            ' Advances c to the first column whose right edge passes the printable width
            ' (PageWidth less both margins), and MaxCol is the column before it. If every column
            ' fits, the loop leaves c at Cols and MaxCol becomes the last column.
            Do Until ColStart(c) > .PageWidth - .MarginLeft - .MarginRight
                c = c + 1
                If c > Grid1.Cols - 1 Then Exit Do
            Loop

            MaxCol = c - 1

            ' Here CurrentY is a grid row number, the row that starts the current run of rows. It
            ' is separate from vsprinter1.CurrentY, which is the pen position on the page.
            If StartRow = 0 Then
                CurrentY = 1
                EndRow = Grid1.Rows - 1
            Else
                CurrentY = StartRow
                EndRow = StartRow

            End If

            CurrentRow = 0
            'Start of Loop to Print Form
            Do Until ColOld > Grid1.Cols - 1 'Printing of form completed when all columns printed.
                Do While CurrentY <= EndRow

                    Start = vsprinter1.CurrentY

                    HeaderCntr = 0
                    Do
                        'Print one line of form.

                        CurrentRow = CurrentRow + 1

                        ' Each printed line walks the block's columns. Column 0's cell is printed
                        ' once per line, when c equals ColOld, before that column's own cell.
                        For c = ColOld To MaxCol

                            ' The header is printed before the first row of a run, one text line
                            ' every 1.25 text heights below Start. Column 0's header is written
                            ' only while handling the block's first column.
                            If CurrentRow = CurrentY Then 'Printing Header

                                For r = 1 To NumHeaderLines
                                    If c = ColOld Then
                                        vsprinter1.CurrentY = Start + (r - 1) * 1.25 * FMinorHeight
                                        vsprinter1.CurrentX = CSng(vsprinter1.MarginLeft + ColStart(0) - ColWidth(0) / 2 - vsprinter1.TextWidth(HeaderLines(0, r)) / 2)
                                        vsprinter1.CtlText = HeaderLines(0, r)
                                    End If
                                    vsprinter1.CurrentY = Start + (r - 1) * 1.25 * FMinorHeight
                                    ' Right edge of column c within the current block: the margin,
                                    ' plus ColStart(c), minus the edge before the block, plus
                                    ' column 0's width, so block columns follow the repeated label
                                    ' column. Example: ColStart(0)=10, ColStart(2)=60,
                                    ' ColStart(3)=100 with ColOld 3 puts the edge at margin + 50.
                                    ' The text is centred by backing off half the column width and
                                    ' half the text width.
                                    vsprinter1.CurrentX = CSng(vsprinter1.MarginLeft + ColStart(c) - ColStart(CInt(ColOld - 1)) + ColStart(0) - ColWidth(c) / 2 - vsprinter1.TextWidth(HeaderLines(c, r)) / 2)
                                    vsprinter1.CtlText = HeaderLines(c, r)
                                    vsprinter1.CurrentY = vsprinter1.CurrentY + 1.25 * FMinorHeight
                                Next r
                            End If
                            If c = ColOld Then ' Printing first Column of row.
                                VSPText = Grid1.TextMatrix(CurrentRow, 0)
                                vsprinter1.CurrentX = CSng(vsprinter1.MarginLeft + ColStart(0) - ColWidth(0) / 2 - vsprinter1.TextWidth(Trim(VSPText)) / 2)
                                vsprinter1.CtlText = VSPText
                            End If
                            If ColWidth(c) > 0 Then
                                VSPText = Grid1.TextMatrix(CurrentRow, c)
                                ' Cell text is right-aligned, ending half a character width before
                                ' the column's right edge; zero-width columns are skipped.
                                vsprinter1.CurrentX = vsprinter1.MarginLeft + ColStart(c) - ColStart(CInt(ColOld - 1)) + ColStart(0) - vsprinter1.TextWidth(Trim(VSPText)) - 0.5 * FMinorWidth
                                vsprinter1.CtlText = VSPText
                            End If
                        Next c 'End of column printing.

                        ' Rules above and below the header block span from the left margin to
                        ' MaxCol's right edge. The pen position is saved and restored so row text
                        ' continues where it was.
                        If CurrentRow = CurrentY And PrintLines = True Then 'Reprint Header Lines
                            LineSav = vsprinter1.CurrentY
                            vsprinter1.CurrentY = Start - 0.25 * FMinorHeight
                            vsprinter1.DrawLine(vsprinter1.MarginLeft, vsprinter1.CurrentY, CSng(vsprinter1.MarginLeft + ColStart(CInt(MaxCol)) - ColStart(CInt(ColOld - 1)) + ColStart(0)), vsprinter1.CurrentY)
                            vsprinter1.CurrentY = vsprinter1.CurrentY + NumHeaderLines * 1.25 * FMinorHeight
                            vsprinter1.DrawLine(vsprinter1.MarginLeft, vsprinter1.CurrentY, CSng(vsprinter1.MarginLeft + ColStart(CInt(MaxCol)) - ColStart(CInt(ColOld - 1)) + ColStart(0)), vsprinter1.CurrentY)
                            vsprinter1.CurrentY = LineSav
                            vsprinter1.CurrentX = vsprinter1.MarginLeft
                        End If



                        ' Advances one text height and draws the row's bottom rule, then adds a
                        ' quarter-height gap before the next row. LineSav keeps the rule's Y for
                        ' the vertical lines.
                        vsprinter1.CurrentY = CSng(vsprinter1.CurrentY + FMinorHeight)

                        If PrintLines Then
                            vsprinter1.DrawLine(vsprinter1.MarginLeft, vsprinter1.CurrentY, CSng(vsprinter1.MarginLeft + vsprinter1.TwipsPerPixelX + ColStart(CInt(MaxCol)) - ColStart(CInt(ColOld - 1)) + ColStart(0)), vsprinter1.CurrentY)
                        End If

                        LineSav = vsprinter1.CurrentY

                        vsprinter1.CurrentY = vsprinter1.CurrentY + 0.25 * FMinorHeight
                        vsprinter1.CurrentX = vsprinter1.MarginLeft

                        HeaderCntr = HeaderCntr + 1

                        ' A header row counts as NumHeaderLines + 1 lines toward HeaderCntr.
                        If CurrentRow = CurrentY Then

                            HeaderCntr = HeaderCntr + NumHeaderLines
                        End If

                    Loop While HeaderCntr < Lines And CurrentRow < EndRow

                    '***********************************
                    'Draw Vertical Lines
                    '*************************************
                    If PrintLines = True Then
                        ' Vertical rules run from a quarter height above Start down to the last
                        ' row rule. One is drawn at the left margin, one after column 0, and one
                        ' at the right edge of each non-empty column in the block.
                        vsprinter1.CurrentY = LineSav
                        vsprinter1.CurrentX = vsprinter1.MarginLeft
                        vsprinter1.DrawLine(vsprinter1.CurrentX, CSng(Start - 0.25 * FMinorHeight), vsprinter1.CurrentX, vsprinter1.CurrentY)
                        vsprinter1.CurrentX = CSng(vsprinter1.MarginLeft + ColStart(0))
                        vsprinter1.DrawLine(vsprinter1.CurrentX, CSng(Start - 0.25 * FMinorHeight), vsprinter1.CurrentX, vsprinter1.CurrentY)
                        For c = ColOld To CInt(MaxCol)
                            vsprinter1.CurrentX = CSng(vsprinter1.MarginLeft + ColStart(c) - ColStart(CInt(ColOld - 1)) + ColStart(0))
                            If ColWidth(c) > 0 Then
                                vsprinter1.DrawLine(vsprinter1.CurrentX, CSng(Start - 0.25 * FMinorHeight), vsprinter1.CurrentX, vsprinter1.CurrentY)
                            End If
                        Next
                        vsprinter1.CurrentY = LineSav + (0.25 * FMinorHeight)
                    End If
                    ' The next run begins after the last row printed, so the header is printed
                    ' again before it.
                    CurrentY = CurrentRow + 1
                Loop
                ' Moves to the next block, refits columns from ColOld with the same offset
                ' formula, and restarts at row 1, so every block begins again after column 0.
                ColOld = MaxCol + 1
                vsprinter1.CurrentY = vsprinter1.CurrentY + (0.25 * FMinorHeight)
                If ColOld > Grid1.Cols - 1 Then Exit Do
                With vsprinter1
                    c = ColOld
                    Do Until ColStart(c) - ColStart(CInt(ColOld - 1)) + ColStart(0) > .PageWidth - .MarginLeft - .MarginRight
                        c = c + 1
                        If c > Grid1.Cols - 1 Then Exit Do
                    Loop

                    MaxCol = c - 1
                End With

                CurrentY = 1
                CurrentRow = 0
            Loop

        End With

        vsprinter1.CtlText = " " & vbCrLf

    End Sub
    ''' <summary>
    ''' Returns 0 as soon as any data row, from row 1 on, has text in Column. Otherwise it returns
    ''' True, which converts to the nonzero Integer -1, so callers treat 0 as "has content". Row 0
    ''' is never checked, so a column holding only a header counts as empty.
    ''' </summary>
    Public Function ColumnEmpty(ByRef Grid1 As C1FlexGridClassic, ByRef Column As Integer) As Integer
        Dim cntr As Integer
        ColumnEmpty = 0
        With Grid1
            For cntr = 1 To .Rows - 1
                If Len(Grid1.TextMatrix(cntr, Column)) > 0 Then
                    ColumnEmpty = 0
                    Exit Function
                End If
            Next cntr
        End With
        ColumnEmpty = True

    End Function
    ''' <summary>
    ''' Counts the CR-LF separated lines in each row-0 header and returns the largest count, at
    ''' least 1 and at most 3. Example: a header of "Flow", CR-LF, "Rate" counts 2.
    ''' </summary>
    Public Function GetGridNumberHeaderLines(ByRef Grid1 As C1FlexGridClassic) As Integer
        Dim HeaderLines As Integer, HeaderCntr As Integer, cntr2 As Integer, CurrentPos As Integer, NextPos As Integer
        Dim tempChar As String
        Dim kCntr As Integer

        'check the number of header lines in each column header.
        HeaderLines = 1
        With Grid1
            For kCntr = 0 To Grid1.Cols - 1
                cntr2 = 1
                tempChar = .TextMatrix(0, kCntr)
                NextPos = InStr(tempChar, vbCrLf, CompareMethod.Text)
                Do Until NextPos = 0
                    cntr2 = cntr2 + 1
                    ' Drops everything up to and including the CR-LF. With "A" & vbCrLf & "B"
                    ' (length 4, NextPos 2), it keeps the rightmost 4 - 2 - 1 = 1 character, "B".
                    tempChar = Trim(Right(tempChar, Len(tempChar) - NextPos - 1))
                    NextPos = InStr(tempChar, vbCrLf, CompareMethod.Text)
                Loop
                HeaderLines = CInt(Maximum(HeaderLines, cntr2))
            Next kCntr
        End With
        If HeaderLines > 3 Then HeaderLines = 3

        Return HeaderLines
    End Function

#End Region

#Region "Printing to custom control AFTDIAGRAM"

    ''' <summary>
    ''' Each text line is queued as a Label in RENVEVIACustomPrintObjects. The Label carries the text
    ''' and font, and its Tag carries the newPage flag.
    ''' </summary>
    Public Sub AddText(ByVal txt As String, ByVal fnt As System.Drawing.Font, ByVal pd As CodeBase.AFTDiagram, ByVal pi As PrintInfo, ByVal newPage As Boolean)

        Dim gt As New System.Windows.Forms.Label()
        ' Each embedded line break gets an added space after it, so every continuation line starts
        ' with a space. txt must not be Nothing, since Replace is called on it.
        gt.Text = txt.Replace(vbNewLine, vbNewLine & " ")
        gt.Font = fnt
        ' SetContent passes True only for the blank line that opens each section; every other
        ' caller here passes False.
        gt.Tag = newPage
        pd.RENVEVIACustomPrintObjects.Add(gt)

    End Sub
    ''' <summary>
    ''' Queues one printable section for each PrintInfo that is both Selected and Show, in
    ''' dictionary order, appending to pd.RENVEVIACustomPrintObjects. A normal section becomes a
    ''' blank line flagged for a new page, the underlined title, a blank line, and then the content
    ''' of the tab page's first control. The "Model Reference Information" entry is printed instead
    ''' as its title and OutputData.OutputReference framed by empty lines. Calls only append, which
    ''' is how PrintReport stacks the general, pipe and junction sections in order.
    ''' </summary>
    Friend Sub SetContent(ByVal list As Dictionary(Of String, PrintInfo), ByRef pd As CodeBase.AFTDiagram, ByRef curtop As Single, ByVal fnt As Font)
        For Each pi As PrintInfo In list.Values
            If pi.Selected And pi.Show Then
                If pi.Text <> "Model Reference Information" Then
                    ' this case includes tgrid cases
                    Dim gt As New System.Windows.Forms.Label()
                    AddText(" ", fnt, pd, pi, True)
                    ' A tab's && shows as &.
                    AddText(pi.Text.Replace("&&", "&"), New Font(fnt, FontStyle.Underline), pd, pi, False)
                    AddText(" ", fnt, pd, pi, False)
                    ' Only the first control on the tab page is printed; a tab page with no
                    ' controls contributes just the title lines.
                    If pi.TabPage.Controls.Count > 0 Then
                        If TypeOf pi.TabPage.Controls.Item(0) Is ListBox Then
                            Dim lb As ListBox = pi.TabPage.Controls.Item(0)
                            ' Each ListBox item becomes its own line, followed by one blank line
                            ' after the list.
                            For Each item As String In lb.Items
                                AddText(item, fnt, pd, pi, False)
                            Next
                            AddText(" ", fnt, pd, pi, False)
                        ElseIf TypeOf pi.TabPage.Controls.Item(0) Is C1FlexGridClassic Then
                            Dim tg As C1FlexGridClassic = pi.TabPage.Controls.Item(0)
                            ' A grid is queued as the control object itself, not turned into text
                            ' lines here.
                            pd.RENVEVIACustomPrintObjects.Add(tg)
                            AddText(" ", fnt, pd, pi, False)
                        Else
                            ' Any other control type is represented only by its type name.
                            AddText(TypeName(pi.TabPage.Controls.Item(0)), fnt, pd, pi, False)
                            AddText(" ", fnt, pd, pi, False)
                        End If
                    End If
                Else
                    If pi.Selected Then
                        AddText("", fnt, pd, pi, False)
                        AddText(pi.Text, fnt, pd, pi, False)
                        AddText("", fnt, pd, pi, False)
                        AddText("", fnt, pd, pi, False)
                        AddText(OutputData.OutputReference, fnt, pd, pi, False)
                        AddText("", fnt, pd, pi, False)

                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds the six page setups when the list is empty or SetDefaults is True. Otherwise the
    ''' existing entries, including settings saved back by PrintReport, are left as they are.
    ''' </summary>
    Public Sub PrintPageConfigsInitialize(ByVal SetDefaults As Boolean)

        ' creates a standard set of page configurations stored as the public variable 
        ' above.

        Dim fnt As Font
        ' The font kept is decided by the second check: FORMWorkspace's font, or the first open
        ' form's font when FORMWorkspace is Nothing.
        If FORMMDI Is Nothing Then
            fnt = My.Application.OpenForms(0).Font
        Else
            fnt = FORMMDI.Font
        End If
        If FORMWorkspace Is Nothing Then
            fnt = My.Application.OpenForms(0).Font
        Else
            fnt = FORMWorkspace.Font
        End If


        ' Clears the list and adds six entries so that indexes 0 to 5 exist; PrintReport reads
        ' slots 1 to 5 by index.
        If PrintPageConfigs.Count = 0 Or SetDefaults Then
            PrintPageConfigs.Clear()
            PrintPageConfigs.Add(New RENVEVIAPageConfig(fnt))
            PrintPageConfigs.Add(New RENVEVIAPageConfig(fnt))
            PrintPageConfigs.Add(New RENVEVIAPageConfig(fnt))
            PrintPageConfigs.Add(New RENVEVIAPageConfig(fnt))
            PrintPageConfigs.Add(New RENVEVIAPageConfig(fnt))
            PrintPageConfigs.Add(New RENVEVIAPageConfig(fnt))

            ' WORKSPACE                                          (index:1)
            With PrintPageConfigs(1)
                ' The title box is at the bottom, so the bottom margin is the 75 side margin plus
                ' the 100 box height, 175.
                .BoxPosition = PrinterForm.BoxPositionEnum.Bottom
                .BoxHeight = 100
                .marginLeft = 75
                .marginTop = 75
                .marginBottom = 175
                .marginRight = 75
                .Scaling = 80
                .Landscape = True
                .PaperKind = PaperKind.Letter
            End With

            ' VISUAL RESULTS                                     (index:5)
            With PrintPageConfigs(5)

                ' BoxPosition is not set for this entry, so it keeps the constructor's value.
                .BoxHeight = 100
                .marginLeft = 75
                .marginTop = 75
                .marginBottom = 175
                .marginRight = 75
                .Scaling = 80
                .Landscape = True
                .PaperKind = PaperKind.Letter
            End With

            ' GRAPH RESULTS                                      (index:4)
            With PrintPageConfigs(4)
                .BoxPosition = PrinterForm.BoxPositionEnum.Bottom
                .BoxHeight = 100
                ' Same layout as the workspace but with 70 margins (70 + 100 = 170 at the bottom)
                ' and 70 scaling.
                .marginLeft = 70
                .marginTop = 70
                .marginBottom = 170
                .marginRight = 70
                .Scaling = 70
                .Landscape = True
                .PaperKind = PaperKind.Letter
            End With

            ' MODEL DATA AND OUTPUT                              (index:2,3)
            With PrintPageConfigs(2)
                ' The box is at the top, so the extra 100 goes to the top margin (175) instead;
                ' portrait at full scale for text and grid output.
                .BoxPosition = PrinterForm.BoxPositionEnum.Top
                .BoxHeight = 100
                .marginLeft = 75
                .marginTop = 175
                .marginBottom = 75
                .marginRight = 75
                .Scaling = 100
                .Landscape = False
                .PaperKind = PaperKind.Letter
            End With
            With PrintPageConfigs(3)
                .BoxPosition = PrinterForm.BoxPositionEnum.Top
                .BoxHeight = 100
                .marginLeft = 75
                .marginTop = 175
                .marginBottom = 75
                .marginRight = 75
                .Scaling = 100
                .Landscape = False
                .PaperKind = PaperKind.Letter
            End With


        End If

    End Sub

#End Region

#Region "Global Printing Initialization"

    ''' <summary>
    ''' Prints, or exports per exportAs, the window named by FORMMDI.PrimaryWindowActive; any other
    ''' window value returns without printing. Each case clones the stored page setup into a diagram
    ''' before printing and clones the diagram's setup back afterward. The stored entry is therefore
    ''' never shared with a diagram, and whatever the setup holds after Print is kept for the next
    ''' call. Demo type 1 is refused with a message before any work starts.
    ''' </summary>
    Public Sub PrintReport(Optional ByVal exportAs As PrinterMod.ExportEnum = PrinterMod.ExportEnum.none)
        Dim tempString As String
        If DemoType = 1 Then
            tempString = "You cannot print while using Demo Option 1."
            ShowMessage(tempString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Dim curTop As Single
        Dim CurrentCol As Single


        Dim modelruncntr As Integer
        modelruncntr = 0

        Select Case FORMMDI.PrimaryWindowActive
            Case GlobalMod.PrimaryWindowEnum.WORKSPACE_WINDOW

                ' Printing uses a new diagram over a copy of the workspace document, so the
                ' background picture and corner markers added below stay out of the on-screen
                ' document.
                Dim pgWS As New AFTDiagram

                FORMWorkspace.DiagramWS.RENVEVIASaveSelection()
                pgWS.Document = FORMWorkspace.DiagramWS.Document.Copy

                pgWS.Name = "DiagramWS"
                pgWS.PrintsViewObjects = True

                pgWS.BackgroundLayer.AllowPrint = True

                'start background picture
                Dim goi As GoImage
                goi = New GoImage
                ' A missing or unreadable background picture is skipped and the diagram prints
                ' without it. A loaded picture is scaled by the workspace preference factor; for
                ' example, 400x300 at factor 1.5 becomes 600x450.
                Try
                    goi.Image = Image.FromFile(FORMWorkspace.BackgroundPicturePath)
                    goi.Width = goi.Width * WorkspacePref.BackgroundPictureScaling
                    goi.Height = goi.Height * WorkspacePref.BackgroundPictureScaling
                    pgWS.BackgroundLayer.Add(goi)
                Catch ex As Exception
                End Try

                'end background picture
                pgWS.RENVEVIAPageConfiguration = PrintPageConfigs(1).Clone
                pgWS.RENVEVIAPageConfiguration.ExportAs = exportAs
                Try
                    If FORMWorkspace.DiagramWS.BackgroundImage Is Nothing Then
                        'leave pgws.backgroundimage as nothing
                    Else
                        pgWS.BackgroundImage = FORMWorkspace.DiagramWS.BackgroundImage
                        'This code prevents the printing of the zoomed into background picture properly.  It must be "normalized"
                        'to 100% and then if zoomed in further, the rest of the image will show when doing "fit in window." 
                        'To prevent, rescaling, must make the document a larger size.  Only way to do through code is to
                        'have a dummy object in a location such that when document.biggestcorners is called, it creates a 
                        'larger document that the image.  Therefore, the dummy object should be in lower right hand corner and
                        'top left hand corner 
                        Dim Bit1 As Bitmap, goo1 As GoText, gooBIG As GoText
                        Bit1 = FORMWorkspace.DiagramWS.BackgroundImage
                        goo1 = New GoText
                        gooBIG = New GoText
                        gooBIG.Bordered = False
                        gooBIG.Top = 0
                        gooBIG.Left = 0
                        gooBIG.Text = ""
                        goo1.Bordered = False
                        goo1.Top = Bit1.Height
                        goo1.Left = Bit1.Width
                        goo1.Text = ""
                        pgWS.Document.Add(gooBIG)
                        pgWS.Document.Add(goo1)

                        pgWS.BackgroundImageLayout = ImageLayout.None
                    End If
                Catch
                End Try

                Dim tilep4 As GoCollection
                ' Collects every object fully inside the document bounds, up to 10000 objects, and
                ' resets each pipe's colour through InvalidateViewsResetColor before printing.
                tilep4 = pgWS.Document.PickObjectsInRectangle(pgWS.ComputeDocumentBounds(), GoPickInRectangleStyle.AnyContained, Nothing, 10000)
                For Each GO As GoObject In tilep4
                    If TypeOf GO Is AFTDiagramPipe Then
                        With CType(GO, AFTDiagramPipe)
                            .InvalidateViewsResetColor()
                        End With
                    End If
                Next
                pgWS.Print()
                ' goi.Image stays Nothing when loading failed, so only a loaded picture is
                ' disposed, and only after Print has drawn it.
                If goi.Image IsNot Nothing Then goi.Image.Dispose()

                PrintPageConfigs(1) = pgWS.RENVEVIAPageConfiguration.Clone


            Case GlobalMod.PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                Dim pdVR As AFTDiagram

                Try
                    ' Unlike the workspace case, the corner markers are added straight to the
                    ' visual report's own document and its layout is changed on the displayed
                    ' diagram, which is also the diagram that gets printed.
                    If FORMVisual.DiagramVR.BackgroundImage Is Nothing Then
                        'leave pgws.backgroundimage as nothing
                    Else
                        ' PAY ATTENTION HERE AND READ ABOVE CODE
                        Dim Bit1 As Bitmap, goo1 As GoText, gooBIG As GoText
                        Bit1 = FORMVisual.DiagramVR.BackgroundImage
                        goo1 = New GoText
                        gooBIG = New GoText
                        gooBIG.Bordered = False
                        gooBIG.Top = 0
                        gooBIG.Left = 0
                        gooBIG.Text = ""
                        goo1.Bordered = False
                        goo1.Top = Bit1.Height
                        goo1.Left = Bit1.Width
                        goo1.Text = ""
                        FORMVisual.DiagramVR.Document.Add(gooBIG)
                        FORMVisual.DiagramVR.Document.Add(goo1)

                        FORMVisual.DiagramVR.BackgroundImageLayout = ImageLayout.None
                    End If
                Catch
                End Try


                FORMVisual.DiagramVR.RENVEVIAPageConfiguration = PrintPageConfigs(5).Clone
                FORMVisual.DiagramVR.RENVEVIAPageConfiguration.ExportAs = exportAs

                FORMVisual.DiagramVR.Print()

                PrintPageConfigs(5) = FORMVisual.DiagramVR.RENVEVIAPageConfiguration.Clone

            Case GlobalMod.PrimaryWindowEnum.GRAPH_RESULTS_WINDOW

                ' With no tiled graphs, the single current graph is printed as a bitmap scaled to
                ' fit the page.
                If FORMGraph.docGraphTiler.Graphs.Count = 0 Then
                    Dim pgGR As New AFTDiagram
                    Dim bit As Bitmap = FORMGraph.GraphGetImage(Imaging.ImageFormat.Png)
                    pgGR.RENVEVIACustomPrintObjects.Add(bit)
                    pgGR.RENVEVIACustomPagePrinting = True
                    pgGR.Margin = New Padding(10)
                    pgGR.RENVEVIAPageConfiguration = PrintPageConfigs(4).Clone
                    pgGR.RENVEVIAPageConfiguration.ExportAs = exportAs

                    pgGR.RescaleToFit()
                    ' PrintScale is taken from DocScale after RescaleToFit, so the print uses the
                    ' fitted scale.
                    pgGR.PrintScale = pgGR.DocScale
                    pgGR.Print()
                    PrintPageConfigs(4) = pgGR.RENVEVIAPageConfiguration.Clone

                Else
                    Dim tiler As GraphTilerUC = FORMGraph.docGraphTiler
                    Dim temprect As Rectangle = tiler.ClientRectangle
                    ' move the capture area below the animation bar
                    Dim pnt As PointF = CType(FORMGraph.docGraphTiler.PointToScreen(New Point(0, 0)), PointF)
                    If tiler.barAnimate.Visible Then
                        pnt.Y = pnt.Y + 24
                        temprect.Height = temprect.Height - 24
                    End If

                    ' PrintPReview is set and the panel repainted, with DoEvents letting the
                    ' repaint finish, before pixels are copied from the screen; it is cleared
                    ' afterward. The capture is taken before the options dialog, whichever option
                    ' is later chosen.
                    FORMGraph.PrintPReview = True
                    FORMGraph.pnlMultiGraph.Invalidate()
                    Application.DoEvents()

                    Dim t1bitmap As New Bitmap(temprect.Width, _
                                                temprect.Height, _
                                                System.Drawing.Imaging.PixelFormat.Format32bppRgb)
                    Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(t1bitmap)
                    g.CopyFromScreen(CInt(pnt.X), CInt(pnt.Y), 0, 0, temprect.Size, CopyPixelOperation.SourceCopy)
                    g.Dispose()
                    Application.DoEvents()
                    FORMGraph.PrintPReview = False
                    FORMGraph.pnlMultiGraph.Invalidate()

                    Dim printform As New GeneralOptionsForm
                    printform.Text = "Graph Print Options"
                    printform.LBL_GeneralOptions.Text = "How would you like to print multiple graphs?"
                    ' OptChosen 0, 1 and 2 match the three options in the order they are listed.
                    printform.NumOptions = 3
                    printform.OPT_GeneralOptions_Option1.Text = "Print the currently selected graph"
                    printform.OPT_GeneralOptions_Option2.Text = "Print all graphs in group on separate pages."
                    printform.OPT_GeneralOptions_Option3.Text = "Print all graphs in group as displayed."
                    printform.OPT_GeneralOptions_Option1.Checked = True
                    printform.ArrangeForm(False)
                    If printform.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Select Case printform.OptChosen
                            Case 0
                                'One graph.
                                Dim pgGR As New AFTDiagram
                                Dim bit As Bitmap = FORMGraph.GraphGetImage(Imaging.ImageFormat.Png)
                                pgGR.RENVEVIACustomPrintObjects.Add(bit)
                                pgGR.RENVEVIACustomPagePrinting = True
                                pgGR.Margin = New Padding(10)
                                pgGR.RENVEVIAPageConfiguration = PrintPageConfigs(4).Clone
                                pgGR.RENVEVIAPageConfiguration.ExportAs = exportAs
                                pgGR.RescaleToFit()
                                pgGR.PrintScale = pgGR.DocScale
                                pgGR.Print()
                                PrintPageConfigs(4) = pgGR.RENVEVIAPageConfiguration.Clone
                            Case 1
                                'Multiple graphs - on separate pages.
                                Dim pgGR As New AFTDiagram
                                Dim tempbitmap As Bitmap
                                Dim cntr As Integer = 0
                                ' The tiler's main graph comes first, then each graph in
                                ' tiler.Graphs, each as a separate custom print object.
                                tempbitmap = tiler.GraphTilerMainUC1.Graph.GraphGetImage(Imaging.ImageFormat.Png)
                                pgGR.RENVEVIACustomPrintObjects.Add(tempbitmap)
                                pgGR.RENVEVIACustomPagePrinting = True
                                For Each gr As GraphForm In tiler.Graphs.Values
                                    tempbitmap = gr.GraphGetImage(Imaging.ImageFormat.Png)
                                    pgGR.RENVEVIACustomPrintObjects.Add(tempbitmap)
                                Next
                                pgGR.Margin = New Padding(10)
                                pgGR.RENVEVIAPageConfiguration = PrintPageConfigs(4).Clone
                                pgGR.RENVEVIAPageConfiguration.ExportAs = exportAs
                                pgGR.RescaleToFit()
                                pgGR.PrintScale = pgGR.DocScale
                                pgGR.Print()
                                PrintPageConfigs(4) = pgGR.RENVEVIAPageConfiguration.Clone
                            Case 2
                                'All graphs - current positions.
                                Dim pgGR As New AFTDiagram
                                ' The screen capture is printed without RescaleToFit, and
                                ' PrintScale is not set in this branch.
                                pgGR.RENVEVIACustomPrintObjects.Add(t1bitmap)
                                pgGR.RENVEVIACustomPagePrinting = True
                                pgGR.Margin = New Padding(10)
                                pgGR.RENVEVIAPageConfiguration = PrintPageConfigs(4).Clone
                                pgGR.RENVEVIAPageConfiguration.ExportAs = exportAs
                                pgGR.Print()
                                PrintPageConfigs(4) = pgGR.RENVEVIAPageConfiguration.Clone
                        End Select
                    End If
                    ' The capture is disposed after any print, and also when the dialog is
                    ' cancelled.
                    t1bitmap.Dispose()
                End If

            Case GlobalMod.PrimaryWindowEnum.MODEL_DATA_WINDOW
                Dim pinput = New PrinterForm
                Dim pdinput As New AFTDiagram
                Dim fmt As PrintFormatProps = FORMInput.PrintFormat
                Dim pi As PrintInfo
                ' for the input form we need to do app formatting twice, 
                ' once to make sure teh printform has the right parts tabbed
                ' and once to make sure the app parameters are set up right.
                curTop = 10
                'first format call
                FORMInput.SetupPrintFormatting()

                pdinput.RENVEVIACustomPagePrinting = True
                ' The diagram's section-new-page setting is copied from the form's print format.
                pdinput.RENVEVIACustomPrintSectionNewPage = fmt.PrintSectionNewPage

                ' Sections are queued in the order general, pipe, junction.
                SetContent(fmt.General, pdinput, curTop, fmt.Font)
                SetContent(fmt.Pipe, pdinput, curTop, fmt.Font)
                SetContent(fmt.Junction, pdinput, curTop, fmt.Font)

                pdinput.Document.Add(New GoText)

                pdinput.RENVEVIAPageConfiguration = PrintPageConfigs(2).Clone
                pdinput.RENVEVIAPageConfiguration.ExportAs = exportAs
                pdinput.Print()

                PrintPageConfigs(2) = pdinput.RENVEVIAPageConfiguration.Clone


            Case GlobalMod.PrimaryWindowEnum.OUTPUT_WINDOW
                Dim poutput = New PrinterForm
                Dim pdoutput As New AFTDiagram
                Dim fmt1 As PrintFormatProps = FORMOutput.PrintFormat
                Dim fmt2 As PrintFormatProps
                Dim pi As PrintInfo
                ' for the input form we need to do app formatting twice, 
                ' once to make sure teh printform has the right parts tabbed
                ' and once to make sure the app parameters are set up right.
                curTop = 10
                'first format call
                FORMOutput.SetupPrintFormatting()

                pdoutput.RENVEVIACustomPagePrinting = True
                pdoutput.RENVEVIACustomPrintSectionNewPage = fmt1.PrintSectionNewPage

                ' With PrintModelDataExtra set, the model data form is refreshed and its sections
                ' are queued ahead of the output sections, in the output format's font.
                If fmt1.PrintModelDataExtra Then
                    FORMInput.RefreshForm()
                    fmt2 = FORMInput.PrintFormat
                    FORMInput.SetupPrintFormatting()

                    SetContent(fmt2.General, pdoutput, curTop, fmt1.Font)
                    SetContent(fmt2.Pipe, pdoutput, curTop, fmt1.Font)
                    SetContent(fmt2.Junction, pdoutput, curTop, fmt1.Font)
                End If
                SetContent(fmt1.General, pdoutput, curTop, fmt1.Font)
                SetContent(fmt1.Pipe, pdoutput, curTop, fmt1.Font)
                SetContent(fmt1.Junction, pdoutput, curTop, fmt1.Font)

                pdoutput.Document.Add(New GoText)

                pdoutput.RENVEVIAPageConfiguration = PrintPageConfigs(3).Clone
                pdoutput.RENVEVIAPageConfiguration.ExportAs = exportAs
                pdoutput.Print()
                PrintPageConfigs(3) = pdoutput.RENVEVIAPageConfiguration.Clone

            Case Else

                Exit Sub

        End Select


    End Sub
    ''' <summary>
    ''' Prints each item name of an AFTListBox as one text line, in the list's font, on a landscape
    ''' page with no title box. An empty list shows a message instead.
    ''' </summary>
    Public Sub PrintText(ByVal locallist As AFTListBox)
        Dim PrintDoc As New PrinterForm
        Dim PrintDiag As New AFTDiagram
        Dim results As String
        Dim lItem As Integer

        Cursor.Current = Cursors.WaitCursor
        PrintDiag.Margin = New Padding(10)
        ' The layout values match the string overload below, except that this one prints landscape
        ' and turns on custom page printing.
        PrintDiag.RENVEVIAPageConfiguration.BoxPosition = PrinterForm.BoxPositionEnum.None
        PrintDiag.RENVEVIAPageConfiguration.LineColor = Color.White
        PrintDiag.RENVEVIAPageConfiguration.BoxHeight = 0
        PrintDiag.RENVEVIACustomPagePrinting = True
        PrintDiag.RENVEVIACustomPrintSectionNewPage = True
        PrintDiag.RENVEVIAPageConfiguration.marginLeft = 75
        PrintDiag.RENVEVIAPageConfiguration.marginTop = 75
        PrintDiag.RENVEVIAPageConfiguration.marginBottom = 75
        PrintDiag.RENVEVIAPageConfiguration.marginRight = 75
        PrintDiag.RENVEVIAPageConfiguration.Scaling = 100
        PrintDiag.RENVEVIAPageConfiguration.Landscape = True

        ' A placeholder PrintInfo for AddText, which does not read it.
        Dim pi As New PrintInfo("", False, False, False, Nothing)

        If locallist.AFTList.Count <> 0 Then

            Dim gt As GoText
            Dim t As String, t1 As String, t2 As String
            Dim longLength As Boolean

            gt = New GoText()
            longLength = False
            PrintDiag.Document.Add(gt)
            For lItem = 0 To locallist.AFTList.Count - 1

                t = locallist.AFTList(lItem).Name
                ' Names over 160 characters are split once: the first 160 characters, then the
                ' rest indented by five spaces. Example: a 200-character name prints as 160
                ' characters, then a line of five spaces plus the last 40. The second part is not
                ' split again, and longLength is reset so the next item is judged on its own.
                If t.Length > 160 Then
                    ' we have to break it up
                    t1 = Mid(t, 1, 160)
                    t2 = "     " & t.Substring(160)
                    longLength = True
                End If

                If longLength Then
                    AddText(t1, locallist.Font, PrintDiag, pi, False)
                    AddText(t2, locallist.Font, PrintDiag, pi, False)
                    longLength = False
                Else
                    AddText(t, locallist.Font, PrintDiag, pi, False)
                    longLength = False
                End If

            Next

            PrintDiag.Print()

        Else

            results = "There are no list items to print."
            MsgBox(results, MsgBoxStyle.Exclamation, AFTAppName)

        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Prints one string as a single text object at (10,10) on a portrait page with no title box,
    ''' scaled to fit the page.
    ''' </summary>
    Public Sub PrintText(ByVal localstring As String)

        Dim PrintDoc As New PrinterForm
        Dim PrintDiag As New AFTDiagram
        Dim gt As New GoText()
        gt.Text = localstring
        gt.Top = 10
        gt.Left = 10
        PrintDiag.Document.Add(gt)
        PrintDiag.Margin = New Padding(10)
        PrintDiag.RENVEVIAPageConfiguration.BoxPosition = PrinterForm.BoxPositionEnum.None
        PrintDiag.RENVEVIAPageConfiguration.LineColor = Color.White
        PrintDiag.RENVEVIAPageConfiguration.BoxHeight = 0
        PrintDiag.RENVEVIAPageConfiguration.marginLeft = 75
        PrintDiag.RENVEVIAPageConfiguration.marginTop = 75
        PrintDiag.RENVEVIAPageConfiguration.marginBottom = 75
        PrintDiag.RENVEVIAPageConfiguration.marginRight = 75
        PrintDiag.RENVEVIAPageConfiguration.Scaling = 100
        PrintDiag.RENVEVIAPageConfiguration.Landscape = False
        PrintDiag.RescaleToFit()
        PrintDiag.PrintScale = PrintDiag.DocScale
        PrintDiag.Print()

    End Sub

#End Region

#Region "vsprinter functions"

    ''' <summary>
    ''' Maps VSPrinter error codes 1 to 7 to short messages. Any other code leaves the result
    ''' unassigned, so the function returns Nothing.
    ''' </summary>
    Public Function vsPrinterError(ByRef Error1 As Integer) As String

        Select Case Error1
            Case 1
                vsPrinterError = "Can't Open File"
            Case 2
                vsPrinterError = "Line Too Long"
            Case 3
                vsPrinterError = "Can't Access Printer"
            Case 4
                vsPrinterError = "Can't Start Job"
            Case 5
                vsPrinterError = "User Aborted"
            Case 6
                vsPrinterError = "Already Printing"
            Case 7
                vsPrinterError = "Device Incapable"
        End Select

    End Function
    ''' <summary>
    ''' ExportType 0, 1 and 2 select PDF, HTML and RTF. Any other value logs through WriteLog and
    ''' returns without showing the dialog.
    ''' </summary>
    Public Function GetExportName(ByRef ExportType As Integer) As String

        'ExportType tells the calling routine what type of filters should be set up by 
        'the common dialog routine. See codes below. This routine will set up the filters and
        'then display a common dialog box for the user to enter a file name for the export.
        'The file name will be returned as the function value. If the user hits cancel or
        'an error occurrs, a blank string will be returned.

        Dim FilterIndex As Integer
        Dim FileName As String
        Dim DefaultExt As String
        Dim DialogTitle As String
        Dim DialogResult As DialogResult

        GetExportName = ""

        With FORMMDI.CMDialogSave

            .CheckPathExists = True
            .OverwritePrompt = True

            If ExportType = 0 Then
                .Title = "Create Adobe PDF"
                .Filter = "Adobe PDF (*.pdf)|*.pdf"
                .FilterIndex = 1 '"PDF Files (*.pdf)" 
                .DefaultExt = "pdf"
                ' The file name starts as a wildcard for the chosen type, and the dialog opens in
                ' the process's current directory.
                .FileName = "*.pdf"
            ElseIf ExportType = 1 Then
                .Title = "Export As HTML"
                .Filter = "HTML (*.htm)|*.htm"
                .FilterIndex = 1 '"HTML Files (*.htm)" 
                .DefaultExt = "htm"
                .FileName = "*.htm"
            ElseIf ExportType = 2 Then
                .Title = "Export As Rich Text Format"
                .Filter = "RTF (*.rtf)|*.rtf"
                .FilterIndex = 1
                .DefaultExt = "rtf"
                .FileName = "*.rtf"
            Else
                WriteLog()
                Exit Function
            End If

            .InitialDirectory = CurDir()

            DialogResult = .ShowDialog()
        End With

        ' The path is returned only when the dialog was not cancelled and Err.Number is 0; in the
        ' error case a message is shown and the result stays empty.
        If DialogResult = Windows.Forms.DialogResult.Cancel Then
        ElseIf (Err.Number <> 0) Then
            Dim results As String
            results = "The following error occurred while exporting file:" & vbCrLf & vbCrLf
            results = results & Space(6) & CMDialogErrorCheck(Err.Number)
            MsgBox(results, MsgBoxStyle.Exclamation, AFTAppName)
        Else
            GetExportName = FORMMDI.CMDialogSave.FileName
        End If

    End Function
    ''' <summary>
    ''' Builds a title from ProjectName and PrinterForm.PrimaryWindow; a window value outside these
    ''' five returns Nothing.
    ''' </summary>
    Public Function PrintDialogText() As String
        Select Case My.Forms.PrinterForm.PrimaryWindow
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                PrintDialogText = ProjectName & " Workspace"
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                PrintDialogText = ProjectName & " Model Data"
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                PrintDialogText = ProjectName & " Output"
            Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                PrintDialogText = ProjectName & " Graph Results"
            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                PrintDialogText = ProjectName & " Visual Results"
        End Select
    End Function
    Private Function GetSectionName(ByRef PrimaryWindow As Integer, ByVal SectionType As Integer, ByRef Index As Integer) As String

        Dim FormLocal As Form

        Select Case PrimaryWindow
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                FormLocal = FORMInput
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                FormLocal = FORMOutput
        End Select

        FormLocal = Nothing

    End Function
    Private Sub PrintAllPipeTimes(ByRef Grid1 As C1FlexGridClassic, ByRef vsprinter1 As AXVSPrinter8Lib.AXVSPrinter, ByRef PrimaryWindowFlag As Integer, ByRef PrintLines As Boolean, ByRef NumHeaderLines As Integer, ByRef PrintBlankColumns As Boolean, Optional ByRef StartRow As Integer = 0)


    End Sub

#End Region

#Region "Direct Print Methods"

    ''' <summary>
    ''' Prints a C1Chart as a PNG image placed at (10,10), landscape, with the title box at the
    ''' bottom (bottom margin 75 + 100 = 175), scaled to fit the page. exportAs is passed into the
    ''' page setup as in PrintReport.
    ''' </summary>
    Public Sub PrintGeneralGraph(ByVal LocalGraph As C1Chart, Optional ByVal exportAs As PrinterMod.ExportEnum = PrinterMod.ExportEnum.none)

        Cursor.Current = Cursors.WaitCursor
        Dim modelruncntr As Integer = 0
        Dim PrintDoc As New PrinterForm
        Dim PrintDiag As New AFTDiagram

        Dim go As New GoImage()
        go.Image = LocalGraph.GetImage(Imaging.ImageFormat.Png)
        go.Top = 10
        go.Left = 10
        PrintDiag.Document.Add(go)

        PrintDiag.Margin = New Padding(10)
        PrintDiag.RENVEVIAPageConfiguration.BoxPosition = PrinterForm.BoxPositionEnum.Bottom
        PrintDiag.RENVEVIAPageConfiguration.BoxHeight = 100
        PrintDiag.RENVEVIAPageConfiguration.marginLeft = 75
        PrintDiag.RENVEVIAPageConfiguration.marginTop = 75
        PrintDiag.RENVEVIAPageConfiguration.marginBottom = 175
        PrintDiag.RENVEVIAPageConfiguration.marginRight = 75
        PrintDiag.RENVEVIAPageConfiguration.Scaling = 100
        PrintDiag.RENVEVIAPageConfiguration.Landscape = True
        PrintDiag.RENVEVIAPageConfiguration.ExportAs = exportAs
        PrintDiag.RescaleToFit()
        PrintDiag.PrintScale = PrintDiag.DocScale
        PrintDiag.Print()

    End Sub

#End Region


End Module
