''' <summary>
''' The workspace view: a GoView showing the model's junctions (RENVEVIADiagramJunction), pipes
''' (AFTDiagramPipe) and annotations, with a RENVEVIAViewGrid grid. It works out the bounds of all
''' and of the selected objects, keeps the selection and pipe points a drag may need to restore,
''' and prints through its page set-up (RENVEVIAPageConfiguration): either the diagram tiled over
''' pages, or, with RENVEVIACustomPagePrinting, the lines and grids queued in
''' RENVEVIACustomPrintObjects one under the other.
''' </summary>
Friend Class AFTDiagram
    Inherits Northwoods.Go.GoView

    Public Enum AFTPipeDrawStyleEnum
        line
        Orthogonal
        Orthogonal5
        Isometric
    End Enum

    Public Enum RENVEVIASetCenterEnum
        ''' <summary>Centre the view on the point given.</summary>
        Point
        ''' <summary>Centre the view on the selection, or on the point given when nothing is selected.</summary>
        RENVEVIANewCenterPTF
    End Enum

    Private mPipeDrawStyle As AFTPipeDrawStyleEnum = AFTPipeDrawStyleEnum.line
    Private mBackgroundImage As New Northwoods.Go.GoImage

    Public Sub New()
        MyBase.New()
        RENVEVIAPageConfiguration = New RENVEVIAPageConfig(Font)
        mBackgroundImage.Selectable = False
        mBackgroundImage.Printable = False
        BackgroundLayer.Add(mBackgroundImage)
        mTimerAnimate.Interval = 100
        ' The program's own undo manager records the edits of the diagram.
        Document.UndoManager = New RENVEVIAUndoManager
    End Sub

    Public Overrides Function CreateGrid() As Northwoods.Go.GoGrid
        Return New RENVEVIAViewGrid
    End Function

    Public ReadOnly Property ViewGrid As RENVEVIAViewGrid
        Get
            Return TryCast(Grid, RENVEVIAViewGrid)
        End Get
    End Property

#Region "Look"

    ''' <summary>
    ''' How pipes are drawn and reshaped: straight segments, right angles, or the isometric axes.
    ''' </summary>
    Public Property AFTPipeDrawStyle As AFTPipeDrawStyleEnum
        Get
            Return mPipeDrawStyle
        End Get
        Set(value As AFTPipeDrawStyleEnum)
            mPipeDrawStyle = value
            Invalidate()
        End Set
    End Property

    Public Property GridCellSizeWidth As Single
        Get
            Return GridCellSize.Width
        End Get
        Set(value As Single)
            GridCellSize = New SizeF(value, GridCellSize.Height)
        End Set
    End Property

    Public Property GridCellSizeHeight As Single
        Get
            Return GridCellSize.Height
        End Get
        Set(value As Single)
            GridCellSize = New SizeF(GridCellSize.Width, value)
        End Set
    End Property

    ''' <summary>
    ''' Colour of the grid lines, minor and major alike.
    ''' </summary>
    Public Property RENVEVIAGridLineColor As Color
        Get
            Return GridLineColor
        End Get
        Set(value As Color)
            GridLineColor = value
            GridMajorLineColor = value
        End Set
    End Property

    ''' <summary>
    ''' The background picture, an unselectable image at the back of the view. Printable says
    ''' whether it is printed with the diagram.
    ''' </summary>
    Public ReadOnly Property AFTBackgroundImage As Northwoods.Go.GoImage
        Get
            Return mBackgroundImage
        End Get
    End Property

    ''' <summary>
    ''' The scale and position the view was last left at, for showing it the same way again.
    ''' </summary>
    Public Property LastDocScale As Single = 1
    Public Property LastDocPosition As PointF

    ''' <summary>
    ''' True when dragged objects snap to the grid.
    ''' </summary>
    Public ReadOnly Property RENVEVIASnaptoGrid As Boolean
        Get
            Return GridSnapDrag <> Northwoods.Go.GoViewSnapStyle.None
        End Get
    End Property

    ''' <summary>
    ''' Ticks while the animation runs, repainting the view each time.
    ''' </summary>
    Public ReadOnly Property TimerAnimate As Timer
        Get
            Return mTimerAnimate
        End Get
    End Property

    Private WithEvents mTimerAnimate As New Timer

    Public Sub AnimateEnabled(ByVal Enabled As Boolean)
        TimerAnimate.Enabled = Enabled
    End Sub

    Private Sub TimerAnimate_Tick(sender As Object, e As EventArgs) Handles mTimerAnimate.Tick
        Invalidate()
    End Sub

    ''' <summary>
    ''' Keeps the view off negative coordinates when it does not show them, for example after the
    ''' view was resized.
    ''' </summary>
    Public Sub AFTCheckBounds()
        If Not ShowsNegativeCoordinates AndAlso (DocPosition.X < 0 OrElse DocPosition.Y < 0) Then
            DocPosition = New PointF(Math.Max(0, DocPosition.X), Math.Max(0, DocPosition.Y))
        End If
    End Sub

    Public Sub RENVEVIASetCenter(ByVal Mode As RENVEVIASetCenterEnum, ByVal Point As PointF)
        Dim c As PointF = Point
        If Mode = RENVEVIASetCenterEnum.RENVEVIANewCenterPTF AndAlso Selection.Count > 0 Then
            AFTBoundsCompute(True)
            c = New PointF((AFTBoundsSelectedAll.Left + AFTBoundsSelectedAll.Right) / 2, (AFTBoundsSelectedAll.Top + AFTBoundsSelectedAll.bottom) / 2)
        End If
        DocPosition = New PointF(c.X - DocExtent.Width / 2, c.Y - DocExtent.Height / 2)
    End Sub

    ''' <summary>
    ''' The rectangle with the two points as opposite corners.
    ''' </summary>
    Public Shared Function AFTGetRectangleFrom2Points(ByVal p1 As PointF, ByVal p2 As PointF) As RectangleF
        Return RectangleF.FromLTRB(Math.Min(p1.X, p2.X), Math.Min(p1.Y, p2.Y), Math.Max(p1.X, p2.X), Math.Max(p1.Y, p2.Y))
    End Function

    ''' <summary>
    ''' Empties the view: its objects, selection and everything kept about them.
    ''' </summary>
    Public Sub AFTClear()
        Selection.Clear()
        Document.Clear()
        RENVEVIALastSelection = Nothing
        AFTSavedPoints = Nothing
        AFTSavedPipe = Nothing
        AFTMouseDownAFTDiagramPipeRealLinks.Clear()
        Invalidate()
    End Sub

#End Region

#Region "Selection"

    ''' <summary>
    ''' The selection kept by RENVEVIASaveSelection, put back when a new selection comes up empty.
    ''' </summary>
    Public Property RENVEVIALastSelection As Northwoods.Go.GoCollection

    Public Sub RENVEVIASaveSelection()
        Dim Saved As New Northwoods.Go.GoCollection
        For Each o As Northwoods.Go.GoObject In Selection
            Saved.Add(o)
        Next
        RENVEVIALastSelection = Saved
    End Sub

    Public Sub RENVEVIASelectAll()
        SelectAll()
    End Sub

    ''' <summary>
    ''' True when every selected object may be moved.
    ''' </summary>
    Public Function AFTSelectionMovable() As Boolean
        For Each o As Northwoods.Go.GoObject In Selection
            If Not o.Movable Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Builds the handles of the selected pipes again, after their points changed.
    ''' </summary>
    Public Sub RENVEVIAReSelectPipes()
        For Each p As AFTDiagramPipe In RENVEVIAListPipesSelected
            p.OnLostSelection(Selection)
            p.OnGotSelection(Selection)
        Next
        Invalidate()
    End Sub

    ''' <summary>
    ''' Builds the handles of every selected object again, dropping those of objects no longer
    ''' selected.
    ''' </summary>
    Public Sub AFTRemoveSelectionHandles()
        For Each o As Northwoods.Go.GoObject In Selection.CopyArray
            o.OnLostSelection(Selection)
            o.OnGotSelection(Selection)
        Next
        Invalidate()
    End Sub

    ''' <summary>
    ''' The junctions selected, whether the junction itself or its icon is in the selection.
    ''' </summary>
    Public ReadOnly Property RENVEVIAListJunctionsSelected As List(Of RENVEVIADiagramJunction)
        Get
            Dim l As New List(Of RENVEVIADiagramJunction)
            For Each o As Northwoods.Go.GoObject In Selection
                Dim j As RENVEVIADiagramJunction = TryCast(o, RENVEVIADiagramJunction)
                If j Is Nothing AndAlso TypeOf o Is AFTDiagramImage Then j = TryCast(o.Parent, RENVEVIADiagramJunction)
                If j IsNot Nothing AndAlso Not l.Contains(j) Then l.Add(j)
            Next
            Return l
        End Get
    End Property

    ''' <summary>
    ''' The pipes selected, whether the pipe itself or its drawn path is in the selection.
    ''' </summary>
    Public ReadOnly Property RENVEVIAListPipesSelected As List(Of AFTDiagramPipe)
        Get
            Dim l As New List(Of AFTDiagramPipe)
            For Each o As Northwoods.Go.GoObject In Selection
                Dim p As AFTDiagramPipe = TryCast(o, AFTDiagramPipe)
                If p Is Nothing AndAlso TypeOf o Is AFTDiagramPipeRealLink Then p = TryCast(o.Parent, AFTDiagramPipe)
                If p IsNot Nothing AndAlso Not l.Contains(p) Then l.Add(p)
            Next
            Return l
        End Get
    End Property

    ''' <summary>
    ''' The pipe paths under the mouse when the button went down, gathered by the workspace in
    ''' isometric drawing.
    ''' </summary>
    Public ReadOnly Property AFTMouseDownAFTDiagramPipeRealLinks As New List(Of AFTDiagramPipeRealLink)

    ''' <summary>
    ''' The points a pipe had before it was reshaped, and that pipe, so the reshaping can go back
    ''' to them.
    ''' </summary>
    Public Property AFTSavedPoints As List(Of PointF)
    Public Property AFTSavedPipe As AFTDiagramPipe

#End Region

#Region "Bounds"

    Public Property AFTBoundsAll As New RENVEVIABounds
    Public Property AFTBoundsSelectedAll As New RENVEVIABounds
    Public Property RENVEVIABoundsSelectedPipes As New RENVEVIABounds
    Public Property RENVEVIABoundsSelectedJunctions As New RENVEVIABounds

    Private Shared Function ToBounds(ByVal r As RectangleF) As RENVEVIABounds
        Dim b As New RENVEVIABounds
        b.Left = r.Left
        b.Top = r.Top
        b.Right = r.Right
        b.bottom = r.Bottom
        Return b
    End Function

    ' A box is empty until the first object is added (a straight pipe's box, of no height or
    ' width, counts).
    Private Shared Sub Grow(ByRef r As RectangleF, ByVal Add As RectangleF)
        r = If(r = RectangleF.Empty, Add, RectangleF.Union(r, Add))
    End Sub

    ''' <summary>
    ''' Works out AFTBoundsAll, the box round every junction icon and pipe path of the diagram, and
    ''' the boxes round the selected ones (junctions, pipes, both). Without SelectedOnly the
    ''' "selected" boxes are those of the whole diagram.
    ''' </summary>
    Public Sub AFTBoundsCompute(ByVal SelectedOnly As Boolean)
        Dim All, Jcts, Pipes, SelJcts, SelPipes As RectangleF
        Dim SelectedJcts As List(Of RENVEVIADiagramJunction) = RENVEVIAListJunctionsSelected
        Dim SelectedPipes As List(Of AFTDiagramPipe) = RENVEVIAListPipesSelected
        For Each o As Northwoods.Go.GoObject In Document
            If TypeOf o Is RENVEVIADiagramJunction Then
                Dim j As RENVEVIADiagramJunction = CType(o, RENVEVIADiagramJunction)
                Dim r As RectangleF = j.Image.Bounds
                Grow(All, r)
                Grow(Jcts, r)
                If SelectedJcts.Contains(j) Then Grow(SelJcts, r)
            ElseIf TypeOf o Is AFTDiagramPipe Then
                Dim p As AFTDiagramPipe = CType(o, AFTDiagramPipe)
                Dim r As RectangleF = p.RealLink.Bounds
                Grow(All, r)
                Grow(Pipes, r)
                If SelectedPipes.Contains(p) Then Grow(SelPipes, r)
            End If
        Next
        If Not SelectedOnly Then
            SelJcts = Jcts
            SelPipes = Pipes
        End If
        Dim SelAll As RectangleF = SelJcts
        If SelPipes <> RectangleF.Empty Then Grow(SelAll, SelPipes)
        AFTBoundsAll = ToBounds(All)
        AFTBoundsSelectedAll = ToBounds(SelAll)
        RENVEVIABoundsSelectedJunctions = ToBounds(SelJcts)
        RENVEVIABoundsSelectedPipes = ToBounds(SelPipes)
    End Sub

    ''' <summary>
    ''' A free place for objects covering SelectionBounds: a box of that size at ProposedLocation,
    ''' moved right one grid cell at a time until no object of the diagram lies in it.
    ''' </summary>
    Public Function AFTGetAvailableRectangle(ByVal SelectionBounds As RENVEVIABounds, ByVal ProposedLocation As PointF) As RectangleF
        Dim r As New RectangleF(ProposedLocation, New SizeF(Math.Max(1, SelectionBounds.Right - SelectionBounds.Left), Math.Max(1, SelectionBounds.bottom - SelectionBounds.Top)))
        Dim StepX As Single = If(GridCellSize.Width > 0, GridCellSize.Width, 32)
        For Tries As Integer = 0 To 10000
            Dim Found As Northwoods.Go.GoCollection = Document.PickObjectsInRectangle(r, Northwoods.Go.GoPickInRectangleStyle.IntersectsBounds, Nothing, 1)
            If Found.Count = 0 Then Exit For
            r.X += StepX
        Next
        Return r
    End Function

#End Region

#Region "Printing"

    Public Property RENVEVIAPageConfiguration As RENVEVIAPageConfig

    ''' <summary>
    ''' Print the queued RENVEVIACustomPrintObjects instead of the diagram.
    ''' </summary>
    Public Property RENVEVIACustomPagePrinting As Boolean

    ''' <summary>
    ''' The text lines (Labels: text and font, Tag True when a section starts) and grids printed one
    ''' under the other by custom page printing.
    ''' </summary>
    Public ReadOnly Property RENVEVIACustomPrintObjects As New List(Of Object)

    ''' <summary>
    ''' With custom page printing, every section starts on a new page.
    ''' </summary>
    Public Property RENVEVIACustomPrintSectionNewPage As Boolean

    ''' <summary>
    ''' The most pages one print run gives; -1 for no limit.
    ''' </summary>
    Public Property RENVEVIAMaxPrintPages As Integer = -1

    ''' <summary>
    ''' Set to stop the print run at the next page.
    ''' </summary>
    Public Property RENVEVIACancelPrint As Boolean

    Private mPageNumber As Integer
    Private mCustomIndex As Integer
    Private mCustomRow As Integer
    Private mCustomPages As Integer
    ' The first grid column of the band being printed (column 0 leads every band).
    Private mCustomCol As Integer = 1

    ''' <summary>
    ''' Starts the next print run from the first page and the first queued object.
    ''' </summary>
    Public Sub ResetPrintCounters()
        mPageNumber = 0
        mCustomIndex = 0
        mCustomRow = 0
        mCustomCol = 1
    End Sub

    ''' <summary>
    ''' Sets up a print document from RENVEVIAPageConfiguration (paper, orientation, margins in
    ''' hundredths of an inch, scaling) and opens the print form on it for this diagram.
    ''' </summary>
    Public Overrides Sub Print()
        Dim cfg As RENVEVIAPageConfig = RENVEVIAPageConfiguration
        Dim doc As New Printing.PrintDocument
        doc.DocumentName = Name
        With doc.DefaultPageSettings
            .Landscape = cfg.Landscape
            For Each ps As Printing.PaperSize In doc.PrinterSettings.PaperSizes
                If ps.Kind = cfg.PaperKind Then
                    .PaperSize = ps
                    Exit For
                End If
            Next
            .Margins = New Printing.Margins(cfg.marginLeft, cfg.marginRight, cfg.marginTop, cfg.marginBottom)
        End With
        If cfg.Scaling > 0 Then PrintScale = cfg.Scaling / 100.0F
        ResetPrintCounters()
        AddHandler doc.BeginPrint, AddressOf PrintBegin
        AddHandler doc.PrintPage, AddressOf PrintPage
        PrinterMod.PrinterDoc = doc
        Using f As New PrinterForm
            f.Diagram = Me
            f.ShowDialog()
        End Using
    End Sub

    Protected Overrides Sub PrintBegin(sender As Object, e As Printing.PrintEventArgs)
        MyBase.PrintBegin(sender, e)
        ResetPrintCounters()
    End Sub

    Protected Overrides Sub PrintPage(sender As Object, e As Printing.PrintPageEventArgs)
        If RENVEVIACancelPrint Then
            e.Cancel = True
            e.HasMorePages = False
            Exit Sub
        End If
        ' The title box sits in the top or bottom margin (the page configurations widen that
        ' margin by the box's height): the content has the whole margin area.
        Dim Area As Rectangle = e.MarginBounds
        Dim Page As New Printing.PrintPageEventArgs(e.Graphics, Area, e.PageBounds, e.PageSettings)
        Dim Column As Integer = 1
        Dim Row As Integer = 1
        Dim Columns As Integer = 1
        Dim Rows As Integer = 1
        If RENVEVIACustomPagePrinting Then
            ' The pages run down one column. The first page counts them all on its own graphics
            ' clipped to nothing, so each page reads its number of the whole.
            If mPageNumber = 0 Then
                mCustomPages = 0
                e.Graphics.SetClip(Rectangle.Empty)
                Do
                    mCustomPages += 1
                    PrintCustomPage(Page)
                Loop While Page.HasMorePages AndAlso (RENVEVIAMaxPrintPages < 0 OrElse mCustomPages < RENVEVIAMaxPrintPages)
                e.Graphics.ResetClip()
                ResetPrintCounters()
            End If
            Row = mPageNumber + 1
            Rows = mCustomPages
            PrintCustomPage(Page)
        Else
            ' The diagram is tiled as the base view does: row by row, PrintScale to the page.
            Dim s As Single = If(PrintScale > 0, PrintScale, 1)
            Dim b As RectangleF = ComputeDocumentBounds()
            Columns = Math.Max(1, CInt(Math.Ceiling(b.Width / (Area.Width / s))))
            Rows = Math.Max(1, CInt(Math.Ceiling(b.Height / (Area.Height / s))))
            Column = mPageNumber Mod Columns + 1
            Row = mPageNumber \ Columns + 1
            MyBase.PrintPage(sender, Page)
        End If
        RENVEVIAPageConfiguration.PaintPage(New Printing.PrintPageEventArgs(e.Graphics, Area, e.PageBounds, e.PageSettings), Column, Row, Columns, Rows, PrintScale)
        mPageNumber += 1
        e.HasMorePages = Page.HasMorePages AndAlso (RENVEVIAMaxPrintPages < 0 OrElse mPageNumber < RENVEVIAMaxPrintPages)
    End Sub

    ' Prints queued objects (text, tables, pictures) from where the last page stopped until the page
    ' is full.
    Private Sub PrintCustomPage(ByVal e As Printing.PrintPageEventArgs)
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim Area As Rectangle = e.MarginBounds
        Dim y As Single = Area.Top
        While mCustomIndex < RENVEVIACustomPrintObjects.Count
            Dim o As Object = RENVEVIACustomPrintObjects(mCustomIndex)
            If TypeOf o Is Label Then
                Dim l As Label = CType(o, Label)
                Dim h As Single = g.MeasureString(l.Text, l.Font, Area.Width).Height
                Dim NewSection As Boolean = RENVEVIACustomPrintSectionNewPage AndAlso TypeOf l.Tag Is Boolean AndAlso CBool(l.Tag)
                If y > Area.Top AndAlso (NewSection OrElse y + h > Area.Bottom) Then Exit While
                g.DrawString(l.Text, l.Font, Brushes.Black, New RectangleF(Area.Left, y, Area.Width, h))
                y += h
            ElseIf TypeOf o Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then
                Dim grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = CType(o, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
                ' The columns keep their widths: those past the page width follow in further bands
                ' of all the rows, each led by column 0, as PrinterMod's grid printing does.
                Do
                    Dim Band As New List(Of Integer) From {0}
                    Dim BandWidth As Single = Math.Max(0, grd.ColWidth(0))
                    For c As Integer = mCustomCol To grd.Cols - 1
                        If Band.Count > 1 AndAlso BandWidth + Math.Max(0, grd.ColWidth(c)) > Area.Width Then Exit For
                        Band.Add(c)
                        BandWidth += Math.Max(0, grd.ColWidth(c))
                    Next
                    While mCustomRow < grd.Rows
                        ' A row is as tall as its tallest cell: a heading's units are on its
                        ' further lines.
                        Dim h As Single = g.MeasureString("Xg", grd.Font).Height
                        For Each c As Integer In Band
                            If grd.ColWidth(c) > 0 Then h = Math.Max(h, g.MeasureString(grd.TextMatrix(mCustomRow, c), grd.Font, grd.ColWidth(c)).Height)
                        Next
                        If y > Area.Top AndAlso y + h > Area.Bottom Then
                            e.HasMorePages = True
                            Exit Sub
                        End If
                        Dim x As Single = Area.Left
                        For Each c As Integer In Band
                            Dim w As Single = Math.Max(0, grd.ColWidth(c))
                            If w > 0 Then g.DrawString(grd.TextMatrix(mCustomRow, c), grd.Font, Brushes.Black, New RectangleF(x, y, w, h))
                            x += w
                        Next
                        y += h
                        mCustomRow += 1
                    End While
                    mCustomRow = 0
                    mCustomCol = Band.Last() + 1
                Loop While mCustomCol < grd.Cols
                mCustomCol = 1
            ElseIf TypeOf o Is Image Then
                ' A picture (a graph) starts a page and fills what is left of it, scaled to fit with
                ' its proportions kept.
                If y > Area.Top Then Exit While
                Dim img As Image = CType(o, Image)
                Dim f As Single = Math.Min(Area.Width / img.Width, (Area.Bottom - y) / img.Height)
                g.DrawImage(img, Area.Left, y, img.Width * f, img.Height * f)
                y += img.Height * f
            End If
            mCustomIndex += 1
        End While
        e.HasMorePages = mCustomIndex < RENVEVIACustomPrintObjects.Count
    End Sub

#End Region

End Class
