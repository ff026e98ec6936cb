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
        Dim FontStyle As FontStyle = 0
        ' Flags add cleanly since Bold and Italic are distinct bits added once; both give 1 + 2 =
        ' 3.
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

        ' Coordinates start at the printable area, not the margins, so drawing must offset itself.
        MyBase.OnBeginPrint(e) : Me.OriginAtMargins = False
        Me.DefaultPageSettings.Landscape = True
        If e.PrintAction = PrintAction.PrintToPreview Then PrintPreview = True Else PrintPreview = False

        Me.PageMargin = 50
        Me.WorkspaceMargin = 15
        ' Units are hundredths of an inch: 50 is half an inch per side.
        Me.DefaultPageSettings.Margins = New Printing.Margins( _
            Me.PageMargin, Me.PageMargin, Me.PageMargin, Me.PageMargin)

        Me.CurrentDate = Date.Now

        ' Reset each job, so reuse after a preview counts from zero.
        Me.mPageCount = 0
        Me.mDonePrinting = False

    End Sub

End Class
