' Prints or previews one landscape page: a title line with the print date on the right, the chart
' filling the rest of the page, and a border around the margin area. OnBeginPrint sets the page
' layout, records the date and resets the counters for each job. OnPrintPage then works out the
' drawing bounds from the margins, draws everything and ends the job after that one page.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization

Public Class GraphPrintDocument
    Inherits PrintDocument

    Private CurrentDate As Date
    Private CurrentPoint As Point
    Private Font As Font
    Private Graph As DataVisualization.Charting.Chart
    Private Origin As Point
    Private PageMargin As Integer
    Private PrintPreview As Boolean
    Private RealMarginBounds As Rectangle
    Private WorkspaceBounds As Rectangle
    Private WorkspaceMargin As Integer

    Sub New(ByVal Graph As DataVisualization.Charting.Chart)

        Me.Graph = Graph
        ' The style flags are added rather than Or-ed; since Bold and Italic are separate bits and
        ' each is added at most once, the result is the same.
        Dim FontStyle As FontStyle = 0
        If PrintFontBold = True Then FontStyle += FontStyle.Bold
        If PrintFontItalic = True Then FontStyle += FontStyle.Italic
        Me.Font = New Font(PrintFontName, PrintFontSize, FontStyle)

    End Sub

    Private mPageCount As Integer
    Public ReadOnly Property PageCount() As Integer
        Get
            Return Me.mPageCount
        End Get
    End Property

    Private mDonePrinting As Boolean
    Public ReadOnly Property DonePrinting() As Boolean
        Get
            Return Me.mDonePrinting
        End Get
    End Property

    Protected Overrides Sub OnBeginPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)

        MyBase.OnBeginPrint(e) : Me.OriginAtMargins = False
        Me.DefaultPageSettings.Landscape = True
        ' OnPrintPage reads this flag to decide whether to offset the margins by the printer's
        ' hard margins.
        If e.PrintAction = PrintAction.PrintToPreview Then PrintPreview = True Else PrintPreview = False

        ' Page units are hundredths of an inch, so this is a half-inch margin on every side, with
        ' the drawing inset a further 15 inside the border.
        Me.PageMargin = 50
        Me.WorkspaceMargin = 15
        Me.DefaultPageSettings.Margins = New Printing.Margins( _
            Me.PageMargin, Me.PageMargin, Me.PageMargin, Me.PageMargin)

        ' Taken once per job, so every page and repeated preview render show the same time.
        Me.CurrentDate = Date.Now

        Me.mPageCount = 0
        Me.mDonePrinting = False

    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        MyBase.OnPrintPage(e)
        Me.mPageCount += 1

        ' A printer draws from its hard margins, the preview from the paper's edge.
        If PrintPreview Then
            Me.RealMarginBounds = e.MarginBounds
        Else
            ' For example, a margin X of 50 with a hard margin of 18 draws at 32, which lands 50
            ' from the paper edge.
            Me.RealMarginBounds = New Rectangle(e.MarginBounds.X - CInt(e.PageSettings.HardMarginX), e.MarginBounds.Y - CInt(e.PageSettings.HardMarginY), _
                                                e.MarginBounds.Width, e.MarginBounds.Height)
        End If
        Me.WorkspaceBounds = New Rectangle(Me.RealMarginBounds.X + Me.WorkspaceMargin, Me.RealMarginBounds.Y + Me.WorkspaceMargin, _
                                           Me.RealMarginBounds.Width - 2 * Me.WorkspaceMargin, Me.RealMarginBounds.Height - 2 * Me.WorkspaceMargin)
        Me.Origin = Me.WorkspaceBounds.Location
        Me.CurrentPoint = Me.Origin

        ' Title on the left and the date on the right, then the graph in the rest of the page.
        Dim PageInfo As String = AFTAppNameVer & " Graph"
        e.Graphics.DrawString(PageInfo, Me.Font, Brushes.Black, Me.CurrentPoint)
        Dim DateFormat As New StringFormat
        DateFormat.Alignment = StringAlignment.Far
        e.Graphics.DrawString(Me.CurrentDate.ToString, Me.Font, Brushes.Black, New Point(Me.WorkspaceBounds.Right, Me.CurrentPoint.Y), DateFormat)
        ' Advancing by twice the title height leaves a blank line between the header and the
        ' chart.
        Me.CurrentPoint.Y += CInt(e.Graphics.MeasureString(PageInfo, Me.Font).Height * 2)

        ' The height runs from below the header to the workspace bottom, so the chart fills the
        ' remaining space.
        Dim GraphBounds As New Rectangle(Me.WorkspaceBounds.X, Me.CurrentPoint.Y, Me.WorkspaceBounds.Width, Me.WorkspaceBounds.Bottom - Me.CurrentPoint.Y)
        Me.Graph.Printing.PrintPaint(e.Graphics, GraphBounds)
        e.Graphics.DrawRectangle(Pens.Black, Me.RealMarginBounds)

        ' Only one page is ever produced.
        e.HasMorePages = False
        Me.mDonePrinting = True

    End Sub

End Class
