' Stand-in for DevExpress.XtraCharts.ChartControl: holds the chart model, paints it plainly (axes, grid, lines, markers, legend, titles, annotations) and converts between values and pixels.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports DevExpress.Utils

Namespace DevExpress.XtraCharts

    Public Class ChartControl
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly DefaultPalette As Color() = {Color.FromArgb(79, 129, 189), Color.FromArgb(192, 80, 77), Color.FromArgb(155, 187, 89),
            Color.FromArgb(128, 100, 162), Color.FromArgb(75, 172, 198), Color.FromArgb(247, 150, 70), Color.FromArgb(44, 77, 117),
            Color.FromArgb(119, 44, 42), Color.FromArgb(95, 117, 48), Color.FromArgb(77, 59, 98)}

        Private mDiagram As Diagram
        Private mInit As Boolean
        Private mHot As Object
        Private ReadOnly mRanges As New Dictionary(Of Axis2D, Tuple(Of Double, Double))
        Private mLegendRect As Rectangle
        Private ReadOnly mTitleRects As New List(Of KeyValuePair(Of ChartTitle, Rectangle))
        Private ReadOnly mAnnotationRects As New List(Of KeyValuePair(Of Annotation, Rectangle))
        Private ReadOnly mPointSpots As New List(Of Tuple(Of Series, SeriesPoint, PointF))
        Private ReadOnly mAxisTitleRects As New List(Of KeyValuePair(Of Axis2D, Rectangle))

        Public Event CustomDrawSeries As CustomDrawSeriesEventHandler
        Public Event CustomDrawSeriesPoint As CustomDrawSeriesPointEventHandler
        Public Event CustomDrawAxisLabel As CustomDrawAxisLabelEventHandler
        Public Event AxisVisualRangeChanged As AxisRangeChangedEventHandler
        Public Event ObjectHotTracked As HotTrackEventHandler
        Public Event ObjectSelected As HotTrackEventHandler
        Public Event Zoom As ChartZoomEventHandler
        Public Event Scroll As ChartScrollEventHandler

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            Series = New SeriesCollection(Me)
            Annotations.Chart = Me
            AnnotationRepository.Chart = Me
            BackColor = Color.White
            Diagram = New XYDiagram
        End Sub

        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property SeriesTemplate As New SeriesBase
        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property Titles As New ChartTitleCollection
        Public ReadOnly Property Annotations As New AnnotationCollection
        Public ReadOnly Property AnnotationRepository As New AnnotationCollection
        Public Shadows ReadOnly Property Padding As New RectanglePadding
        Public ReadOnly Property BorderOptions As New BorderOptions
        Public ReadOnly Property CrosshairOptions As New CrosshairOptions
        Public ReadOnly Property SelectedItems As New List(Of Object)
        Public ReadOnly Property PaletteRepository As New Dictionary(Of String, Palette)
        Public Property PaletteName As String = ""
        Public Property AppearanceNameSerializable As String = ""
        ''' <summary>
        ''' No crosshair is ever drawn in this stub, whatever CrosshairEnabled and CrosshairOptions
        ''' hold. The DevExpress chart shows a crosshair cursor when it is enabled.
        ''' </summary>
        Public Property CrosshairEnabled As DefaultBoolean = DefaultBoolean.Default
        Public Property CacheToMemory As Boolean
        Public Property RefreshDataOnRepaint As Boolean = True
        ''' <summary>
        ''' RuntimeHitTesting is stored but ignored, and CalcHitInfo here returns hit details
        ''' whatever this flag holds. The DevExpress CalcHitInfo gives object details only when
        ''' RuntimeHitTesting is true.
        ''' </summary>
        Public Property RuntimeHitTesting As Boolean

        Public Property Diagram As Diagram
            Get
                Return mDiagram
            End Get
            Set(value As Diagram)
                mDiagram = value
                If mDiagram IsNot Nothing Then
                    mDiagram.Chart = Me
                    Dim xy = TryCast(mDiagram, XYDiagram2D)
                    If xy IsNot Nothing Then
                        xy.AxisX.Diagram = mDiagram
                        xy.AxisY.Diagram = mDiagram
                    End If
                End If
                Invalidate()
            End Set
        End Property

        Public WriteOnly Property SeriesSerializable As Series()
            Set(value As Series())
                Series.Clear()
                If value IsNot Nothing Then Series.AddRange(value)
            End Set
        End Property

        ''' <summary>The colours of the chart's palette (the named one if in the repository), repeated to the count.</summary>
        Public Function GetPaletteEntries(count As Integer) As PaletteEntry()
            Dim colors As IList(Of Color) = DefaultPalette
            Dim p As Palette = Nothing
            ' Only palettes that code puts into PaletteRepository are found by name. Any other
            ' name falls back to the fixed DefaultPalette, including the built-in palette names
            ' that the DevExpress repository already holds.
            If PaletteName <> "" AndAlso PaletteRepository.TryGetValue(PaletteName, p) AndAlso p.Count > 0 Then colors = p.Select(Function(e) e.Color).ToList()
            Dim result(Math.Max(0, count) - 1) As PaletteEntry
            For i = 0 To result.Length - 1
                Dim c = colors(i Mod colors.Count)
                result(i) = New PaletteEntry(c, ControlPaint.Light(c))
            Next
            Return result
        End Function

        Friend Function SeriesColor(s As Series, index As Integer) As Color
            If s.View IsNot Nothing AndAlso Not s.View.Color.IsEmpty Then Return s.View.Color
            Return GetPaletteEntries(index + 1)(index).Color
        End Function

        Public Sub ExportToImage(filePath As String, format As ImageFormat)
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                bmp.Save(filePath, format)
            End Using
        End Sub

        ''' <summary>
        ''' The copy shares this chart's Diagram, Series, title and annotation objects rather than
        ''' copying them. Assigning the diagram to the copy also points that diagram's Chart at the
        ''' copy. The DevExpress Clone gives the copy its own objects.
        ''' </summary>
        Public Function Clone() As Object
            Dim c As New ChartControl With {.Size = Size, .BackColor = BackColor, .PaletteName = PaletteName}
            c.Diagram = mDiagram
            For Each s In Series
                c.Series.Add(s)
            Next
            c.Titles.AddRange(Titles)
            c.Annotations.AddRange(Annotations)
            Return c
        End Function

        ' ---- ranges and conversions ----

        ''' <summary>The shown range of an axis: the visual range, else the whole range, else the data with side margins.</summary>
        Friend Function RangeOf(axis As Axis2D) As Tuple(Of Double, Double)
            Dim r As Tuple(Of Double, Double) = Nothing
            If mRanges.TryGetValue(axis, r) Then Return r
            Return ComputeRange(axis)
        End Function

        Friend Function ComputeRange(axis As Axis2D) As Tuple(Of Double, Double)
            Dim lo = Double.PositiveInfinity, hi = Double.NegativeInfinity
            For Each s In Series
                If Not s.Visible OrElse Not AxisOfSeries(s, axis.IsX) Is axis Then Continue For
                For Each p In s.Points
                    If p.IsEmpty Then Continue For
                    Dim v = If(axis.IsX, p.NumericalArgument, p.Values(0))
                    If Double.IsNaN(v) OrElse Double.IsInfinity(v) Then Continue For
                    lo = Math.Min(lo, v)
                    hi = Math.Max(hi, v)
                Next
            Next
            If Double.IsInfinity(lo) Then lo = 0 : hi = 1
            If axis.WholeRange.AlwaysShowZeroLevel AndAlso Not axis.IsX Then lo = Math.Min(lo, 0) : hi = Math.Max(hi, 0)
            If hi = lo Then hi = lo + 1
            Dim margin = If(axis.WholeRange.SideMarginsValue > 0, axis.WholeRange.SideMarginsValue, If(axis.IsX, 0.0, (hi - lo) * 0.05))
            lo -= margin : hi += margin
            If axis.WholeRange.HasFixedMin Then lo = CDbl(axis.WholeRange.MinValue)
            If axis.WholeRange.HasFixedMax Then hi = CDbl(axis.WholeRange.MaxValue)
            If axis.VisualRange.HasFixedMin Then lo = CDbl(axis.VisualRange.MinValue)
            If axis.VisualRange.HasFixedMax Then hi = CDbl(axis.VisualRange.MaxValue)
            If hi = lo Then hi = lo + 1
            axis.WholeRange.MinValueInternal = lo
            axis.WholeRange.MaxValueInternal = hi
            axis.VisualRange.MinValueInternal = lo
            axis.VisualRange.MaxValueInternal = hi
            Return Tuple.Create(lo, hi)
        End Function

        Private Function AxisOfSeries(s As Series, isX As Boolean) As Axis2D
            Dim xy = TryCast(mDiagram, XYDiagram2D)
            If xy Is Nothing Then Return Nothing
            Dim v = TryCast(s.View, XYDiagramSeriesViewBase)
            If isX Then Return If(v IsNot Nothing AndAlso v.AxisX IsNot Nothing, v.AxisX, xy.AxisX)
            Return If(v IsNot Nothing AndAlso v.AxisY IsNot Nothing, v.AxisY, xy.AxisY)
        End Function

        Private Function Scaled(axis As Axis2D, v As Double) As Double
            If axis.Logarithmic Then Return If(v > 0, Math.Log(v) / Math.Log(Math.Max(1.0001, axis.LogarithmicBase)), 0)
            Return v
        End Function

        Friend Function ValueToPixel(axis As Axis2D, v As Double, plot As Rectangle) As Double
            Dim r = RangeOf(axis)
            Dim lo = Scaled(axis, r.Item1), hi = Scaled(axis, r.Item2)
            Dim f = (Scaled(axis, v) - lo) / (hi - lo)
            If axis.IsX Then Return plot.Left + f * plot.Width
            Return plot.Bottom - f * plot.Height
        End Function

        Friend Function PixelToValue(axis As Axis2D, pixel As Double, plot As Rectangle) As Double
            Dim r = RangeOf(axis)
            Dim lo = Scaled(axis, r.Item1), hi = Scaled(axis, r.Item2)
            Dim f = If(axis.IsX, (pixel - plot.Left) / plot.Width, (plot.Bottom - pixel) / plot.Height)
            Dim s = lo + f * (hi - lo)
            If axis.Logarithmic Then Return Math.Pow(Math.Max(1.0001, axis.LogarithmicBase), s)
            Return s
        End Function

        ''' <summary>Sets an axis's visual range, as a zoom or scroll does, and raises the range event.</summary>
        Public Sub SetVisualRange(axis As Axis2D, minValue As Double, maxValue As Double)
            axis.VisualRange.SetMinMaxValues(minValue, maxValue)
            RaiseEvent AxisVisualRangeChanged(Me, New AxisRangeChangedEventArgs(axis, minValue, maxValue))
            Invalidate()
        End Sub

        Private Shared Function Ticks(lo As Double, hi As Double, spacing As Double, auto As Boolean) As List(Of Double)
            Dim result As New List(Of Double)
            Dim span = hi - lo
            Dim [step] As Double
            If Not auto AndAlso spacing > 0 AndAlso span / spacing <= 50 Then
                [step] = spacing
            Else
                Dim raw = span / 6
                Dim mag = Math.Pow(10, Math.Floor(Math.Log10(raw)))
                Dim n = raw / mag
                [step] = If(n < 1.5, 1, If(n < 3, 2, If(n < 7, 5, 10))) * mag
            End If
            Dim v = Math.Ceiling(lo / [step]) * [step]
            While v <= hi + [step] * 0.000001 AndAlso result.Count < 100
                result.Add(If(Math.Abs(v) < [step] * 0.000001, 0, v))
                v += [step]
            End While
            Return result
        End Function

        ' ---- painting ----

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If mInit Then Return
            Dim g = e.Graphics
            g.Clear(BackColor)
            mRanges.Clear()
            mTitleRects.Clear()
            mAnnotationRects.Clear()
            mPointSpots.Clear()
            mAxisTitleRects.Clear()
            Dim area As New Rectangle(Padding.Left, Padding.Top, Width - Padding.Left - Padding.Right, Height - Padding.Top - Padding.Bottom)
            ' Titles across the top.
            For Each t In Titles
                If t.Visibility = DefaultBoolean.False OrElse t.Text = "" Then Continue For
                Dim sz = g.MeasureString(t.Text, t.Font, area.Width)
                Dim r As New Rectangle(area.Left, area.Top, area.Width, CInt(sz.Height) + 2)
                Using b As New SolidBrush(If(t.TextColor.IsEmpty, Color.Black, t.TextColor)), sf As New StringFormat With {.Alignment = t.Alignment}
                    g.DrawString(t.Text, t.Font, b, r, sf)
                End Using
                mTitleRects.Add(New KeyValuePair(Of ChartTitle, Rectangle)(t, r))
                area = New Rectangle(area.Left, r.Bottom, area.Width, area.Height - r.Height)
            Next
            ' Legend.
            Dim shown = Series.Where(Function(s) s.Visible AndAlso s.ShowInLegend).ToList()
            mLegendRect = Rectangle.Empty
            If Legend.Visibility <> DefaultBoolean.False AndAlso shown.Count > 0 Then
                Dim lineH = CInt(g.MeasureString("Ag", Legend.Font).Height) + 2
                Dim texts = shown.Select(Function(s) LegendTextOf(s)).ToList()
                Dim horizontal = Legend.Direction = LegendDirection.LeftToRight OrElse Legend.Direction = LegendDirection.RightToLeft
                Dim itemW = CInt(texts.Max(Function(t) g.MeasureString(t, Legend.Font).Width)) + 24
                Dim lw = If(horizontal, Math.Min(area.Width, itemW * texts.Count), itemW)
                Dim lh = If(horizontal, lineH * CInt(Math.Ceiling(itemW * texts.Count / Math.Max(1, area.Width))), lineH * texts.Count)
                Dim lx As Integer, ly As Integer
                Select Case Legend.AlignmentHorizontal
                    Case LegendAlignmentHorizontal.Left, LegendAlignmentHorizontal.LeftOutside : lx = area.Left
                    Case LegendAlignmentHorizontal.Center : lx = area.Left + (area.Width - lw) \ 2
                    Case Else : lx = area.Right - lw
                End Select
                Select Case Legend.AlignmentVertical
                    Case LegendAlignmentVertical.Top, LegendAlignmentVertical.TopOutside : ly = area.Top
                    Case LegendAlignmentVertical.Center : ly = area.Top + (area.Height - lh) \ 2
                    Case Else : ly = area.Bottom - lh
                End Select
                mLegendRect = New Rectangle(lx, ly, lw, lh)
                If Legend.AlignmentHorizontal = LegendAlignmentHorizontal.RightOutside Then area.Width -= lw + 4
                If Legend.AlignmentHorizontal = LegendAlignmentHorizontal.LeftOutside Then area = New Rectangle(area.Left + lw + 4, area.Top, area.Width - lw - 4, area.Height)
                If Legend.AlignmentVertical = LegendAlignmentVertical.BottomOutside Then area.Height -= lh + 4
                If Legend.AlignmentVertical = LegendAlignmentVertical.TopOutside Then area = New Rectangle(area.Left, area.Top + lh + 4, area.Width, area.Height - lh - 4)
            End If
            Dim xy = TryCast(mDiagram, XYDiagram2D)
            ' Only an XYDiagram2D is painted in this stub. With any other diagram the plot area
            ' stays empty, and only titles, legend, annotations and border appear, whereas
            ' DevExpress draws its other diagram kinds too.
            If xy IsNot Nothing Then DrawXY(g, xy, area)
            If Not mLegendRect.IsEmpty Then DrawLegend(g, shown)
            DrawAnnotations(g)
            If BorderOptions.Visibility <> DefaultBoolean.False Then
                Using p As New Pen(If(BorderOptions.Color.IsEmpty, Color.Gray, BorderOptions.Color))
                    g.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                End Using
            End If
            ' Paint is raised after the chart is drawn, so that what its handlers draw lies over it.
            MyBase.OnPaint(e)
        End Sub

        Private Function LegendTextOf(s As Series) As String
            Return If(s.LegendText <> "", s.LegendText, s.Name)
        End Function

        Private Sub DrawLegend(g As Graphics, shown As List(Of Series))
            Dim lineH = CInt(g.MeasureString("Ag", Legend.Font).Height) + 2
            Dim x = mLegendRect.Left, y = mLegendRect.Top
            Dim horizontal = Legend.Direction = LegendDirection.LeftToRight OrElse Legend.Direction = LegendDirection.RightToLeft
            For Each s In shown
                Dim args As New CustomDrawSeriesEventArgs(s) With {.LegendText = LegendTextOf(s), .LegendTextColor = If(Legend.TextColor.IsEmpty, Color.Black, Legend.TextColor)}
                RaiseEvent CustomDrawSeries(Me, args)
                Dim c = SeriesColor(s, Series.IndexOf(s))
                Using p As New Pen(c, 2)
                    g.DrawLine(p, x + 2, y + lineH \ 2, x + 18, y + lineH \ 2)
                End Using
                Using b As New SolidBrush(If(args.LegendTextColor.IsEmpty, Color.Black, args.LegendTextColor))
                    g.DrawString(args.LegendText, Legend.Font, b, x + 22, y + 1)
                End Using
                Dim w = CInt(g.MeasureString(args.LegendText, Legend.Font).Width) + 24
                If horizontal Then
                    x += w
                    If x > mLegendRect.Right - 10 Then x = mLegendRect.Left : y += lineH
                Else
                    y += lineH
                End If
            Next
        End Sub

        Private Sub DrawXY(g As Graphics, xy As XYDiagram2D, area As Rectangle)
            Dim secondaries = xy.SecondaryYAxes.ToList()
            Dim labelW = 50, labelH = 20
            Dim left = area.Left + labelW + If(xy.AxisY.Title.Visibility = DefaultBoolean.True, 20, 0)
            Dim right = area.Right - 10 - secondaries.Count * (labelW + 20)
            Dim top = area.Top + 10
            Dim bottom = area.Bottom - labelH - If(xy.AxisX.Title.Visibility = DefaultBoolean.True, 20, 0)
            Dim plot As New Rectangle(left, top, Math.Max(10, right - left), Math.Max(10, bottom - top))
            xy.PlotRect = plot
            Dim paneBack = If(xy.DefaultPane.BackColor.IsEmpty OrElse xy.DefaultPane.FillStyle.FillMode = FillMode.Empty, BackColor, xy.DefaultPane.BackColor)
            Using b As New SolidBrush(paneBack)
                g.FillRectangle(b, plot)
            End Using
            For Each ax In {xy.AxisX, xy.AxisY}.Concat(secondaries).Concat(xy.SecondaryAxesX)
                mRanges(ax) = ComputeRange(ax)
            Next
            ' Secondary X axes get computed ranges but are never drawn, and the constant-line pass
            ' below skips them. DevExpress draws secondary X axes along the plot.
            DrawAxis(g, xy.AxisX, plot, plot.Bottom)
            DrawAxis(g, xy.AxisY, plot, plot.Left)
            Dim offset = plot.Right
            For Each ax In secondaries
                DrawAxis(g, ax, plot, offset)
                offset += labelW + 20
            Next
            For Each ax In {xy.AxisX, xy.AxisY}.Concat(secondaries)
                For Each cl In ax.ConstantLines.Where(Function(c) c.Visible AndAlso c.AxisValue IsNot Nothing)
                    Using p = cl.LineStyle.MakePen(cl.Color)
                        Dim v = ValueToPixel(ax, CDbl(cl.AxisValue), plot)
                        If ax.IsX Then g.DrawLine(p, CSng(v), plot.Top, CSng(v), plot.Bottom) Else g.DrawLine(p, plot.Left, CSng(v), plot.Right, CSng(v))
                    End Using
                Next
            Next
            Dim clip = g.Clip
            g.SetClip(plot)
            For i = 0 To Series.Count - 1
                Dim s = Series(i)
                If Not s.Visible OrElse Not s.CheckedInLegend Then Continue For
                Dim ax = AxisOfSeries(s, True), ay = AxisOfSeries(s, False)
                Dim c = SeriesColor(s, i)
                Dim pts As New List(Of PointF)
                For Each p In s.Points
                    If p.IsEmpty Then Continue For
                    Dim pf As New PointF(CSng(ValueToPixel(ax, p.NumericalArgument, plot)), CSng(ValueToPixel(ay, p.Values(0), plot)))
                    If Single.IsNaN(pf.X) OrElse Single.IsNaN(pf.Y) OrElse Math.Abs(pf.X) > 100000 OrElse Math.Abs(pf.Y) > 100000 Then Continue For
                    pts.Add(pf)
                    mPointSpots.Add(Tuple.Create(s, p, pf))
                Next
                ' Only line and swift plot views get connecting lines, and only point-based views
                ' get markers, each using a point's first value alone. A series with any other
                ' view leaves no shape here, while DevExpress draws bars, areas and its other view
                ' types.
                Dim lineStyle As LineStyle = Nothing
                If TypeOf s.View Is LineSeriesView Then lineStyle = CType(s.View, LineSeriesView).LineStyle
                If TypeOf s.View Is SwiftPlotSeriesView Then lineStyle = CType(s.View, SwiftPlotSeriesView).LineStyle
                If lineStyle IsNot Nothing AndAlso pts.Count > 1 Then
                    Using pen = lineStyle.MakePen(c)
                        g.DrawLines(pen, pts.ToArray())
                    End Using
                End If
                Dim pv = TryCast(s.View, PointSeriesView)
                Dim showMarkers = pv IsNot Nothing AndAlso (Not TypeOf pv Is LineSeriesView OrElse CType(pv, LineSeriesView).MarkerVisibility = DefaultBoolean.True)
                If showMarkers Then
                    Dim m = pv.PointMarkerOptions
                    Dim sz = Math.Max(2, m.Size)
                    Using b As New SolidBrush(If(m.Color.IsEmpty, c, m.Color)), bp As New Pen(If(m.BorderColor.IsEmpty, c, m.BorderColor))
                        For Each pf In pts
                            Dim r As New RectangleF(pf.X - sz / 2.0F, pf.Y - sz / 2.0F, sz, sz)
                            If m.Kind = MarkerKind.Square Then
                                If m.FillStyle.FillMode <> FillMode.Empty Then g.FillRectangle(b, r)
                                g.DrawRectangle(bp, r.X, r.Y, r.Width, r.Height)
                            Else
                                If m.FillStyle.FillMode <> FillMode.Empty Then g.FillEllipse(b, r)
                                g.DrawEllipse(bp, r)
                            End If
                        Next
                    End Using
                End If
                If s.LabelsVisibility = DefaultBoolean.True Then
                    For Each spot In mPointSpots.Where(Function(t) t.Item1 Is s)
                        Dim args As New CustomDrawSeriesPointEventArgs(s, spot.Item2, spot.Item2.Values(0).ToString("G4"))
                        RaiseEvent CustomDrawSeriesPoint(Me, args)
                        ' A label that resolves overlaps is kept inside the pane, beside its point.
                        Dim lx = spot.Item3.X + 3, ly = spot.Item3.Y - 14
                        If s.Label.ResolveOverlappingMode <> ResolveOverlappingMode.None Then lx = Math.Min(lx, plot.Right - g.MeasureString(args.LabelText, Font).Width) : ly = Math.Max(ly, plot.Top)
                        Using b As New SolidBrush(c)
                            g.DrawString(args.LabelText, Font, b, lx, ly)
                        End Using
                    Next
                End If
            Next
            g.Clip = clip
            g.DrawRectangle(Pens.Gray, plot)
        End Sub

        Private Sub DrawAxis(g As Graphics, ax As Axis2D, plot As Rectangle, position As Integer)
            If ax.Visibility = DefaultBoolean.False Then Return
            Dim r = mRanges(ax)
            Dim ticksList = Ticks(r.Item1, r.Item2, ax.NumericScaleOptions.GridSpacing, ax.NumericScaleOptions.AutoGrid)
            Using gridPen As New Pen(If(ax.GridLines.Color.IsEmpty, Color.Gainsboro, ax.GridLines.Color)), tb As New SolidBrush(If(ax.Label.TextColor.IsEmpty, Color.DimGray, ax.Label.TextColor))
                For Each t In ticksList
                    Dim pix = CSng(ValueToPixel(ax, t, plot))
                    Dim item As New CustomAxisLabelItem With {.Axis = ax, .AxisValue = t, .Text = t.ToString("G6")}
                    RaiseEvent CustomDrawAxisLabel(Me, New CustomDrawAxisLabelEventArgs(item))
                    Dim sz = g.MeasureString(item.Text, ax.Label.Font)
                    If ax.IsX Then
                        If ax.GridLines.Visible Then g.DrawLine(gridPen, pix, plot.Top, pix, plot.Bottom)
                        If ax.Tickmarks.Visible Then g.DrawLine(Pens.Gray, pix, position, pix, position + ax.Tickmarks.Length)
                        If ax.Label.Visible Then g.DrawString(item.Text, ax.Label.Font, tb, pix - sz.Width / 2, position + ax.Tickmarks.Length)
                    Else
                        If ax.GridLines.Visible AndAlso position = plot.Left Then g.DrawLine(gridPen, plot.Left, pix, plot.Right, pix)
                        Dim outward = If(position = plot.Left, -1, 1)
                        If ax.Tickmarks.Visible Then g.DrawLine(Pens.Gray, position, pix, position + outward * ax.Tickmarks.Length, pix)
                        Dim tx = If(outward < 0, position - ax.Tickmarks.Length - sz.Width, position + ax.Tickmarks.Length)
                        If ax.Label.Visible Then g.DrawString(item.Text, ax.Label.Font, tb, tx, pix - sz.Height / 2)
                    End If
                Next
            End Using
            If ax.Title.Visibility = DefaultBoolean.True AndAlso ax.Title.Text <> "" Then
                Using b As New SolidBrush(If(ax.Title.TextColor.IsEmpty, Color.Black, ax.Title.TextColor))
                    Dim sz = g.MeasureString(ax.Title.Text, ax.Title.Font)
                    Dim rect As Rectangle
                    If ax.IsX Then
                        rect = New Rectangle(CInt(plot.Left + (plot.Width - sz.Width) / 2), position + 18, CInt(sz.Width) + 1, CInt(sz.Height) + 1)
                        g.DrawString(ax.Title.Text, ax.Title.Font, b, rect.Location)
                    Else
                        Dim x = If(position = plot.Left, position - 50 - sz.Height, position + 50)
                        rect = New Rectangle(CInt(x), CInt(plot.Top + (plot.Height - sz.Width) / 2), CInt(sz.Height) + 1, CInt(sz.Width) + 1)
                        Dim st = g.Save()
                        g.TranslateTransform(rect.Left, rect.Bottom)
                        g.RotateTransform(-90)
                        g.DrawString(ax.Title.Text, ax.Title.Font, b, 0, 0)
                        g.Restore(st)
                    End If
                    mAxisTitleRects.Add(New KeyValuePair(Of Axis2D, Rectangle)(ax, rect))
                End Using
            End If
        End Sub

        Private Sub DrawAnnotations(g As Graphics)
            Dim xy = TryCast(mDiagram, XYDiagram2D)
            For Each a In Annotations.Concat(AnnotationRepository)
                Dim ta = TryCast(a, TextAnnotation)
                If ta Is Nothing OrElse Not a.Visible Then Continue For
                Dim anchor As Point
                Dim pa = TryCast(a.AnchorPoint, PaneAnchorPoint)
                If pa IsNot Nothing AndAlso xy IsNot Nothing Then
                    If pa.AxisXCoordinate.AxisValue Is Nothing OrElse pa.AxisYCoordinate.AxisValue Is Nothing Then Continue For
                    Dim ax = If(pa.AxisXCoordinate.Axis, xy.AxisX), ay = If(pa.AxisYCoordinate.Axis, xy.AxisY)
                    anchor = New Point(CInt(ValueToPixel(ax, CDbl(pa.AxisXCoordinate.AxisValue), xy.PlotRect)), CInt(ValueToPixel(ay, CDbl(pa.AxisYCoordinate.AxisValue), xy.PlotRect)))
                Else
                    Dim ca = TryCast(a.AnchorPoint, ChartAnchorPoint)
                    anchor = If(ca IsNot Nothing, New Point(ca.X, ca.Y), Point.Empty)
                End If
                Dim sz = g.MeasureString(ta.Text, ta.Font)
                Dim rel = TryCast(a.ShapePosition, RelativePosition)
                Dim ang = If(rel IsNot Nothing, rel.Angle, 45.0) * Math.PI / 180
                Dim len = If(rel IsNot Nothing, rel.ConnectorLength, 30.0)
                Dim cx = anchor.X + len * Math.Cos(ang), cy = anchor.Y - len * Math.Sin(ang)
                Dim box As New Rectangle(CInt(cx - sz.Width / 2) - a.Padding.Left, CInt(cy - sz.Height / 2) - a.Padding.Top,
                                         CInt(sz.Width) + a.Padding.Left + a.Padding.Right + 2, CInt(sz.Height) + a.Padding.Top + a.Padding.Bottom + 2)
                If a.ConnectorStyle <> AnnotationConnectorStyle.None Then g.DrawLine(Pens.Gray, anchor, New Point(CInt(cx), CInt(cy)))
                Using b As New SolidBrush(a.BackColor), tb As New SolidBrush(ta.TextColor), bp As New Pen(a.Border.Color, Math.Max(1, a.Border.Thickness))
                    g.FillRectangle(b, box)
                    If a.Border.Visibility <> DefaultBoolean.False Then g.DrawRectangle(bp, box)
                    g.DrawString(ta.Text, ta.Font, tb, box.Left + a.Padding.Left + 1, box.Top + a.Padding.Top + 1)
                End Using
                mAnnotationRects.Add(New KeyValuePair(Of Annotation, Rectangle)(a, box))
            Next
        End Sub

        ' ---- hit testing ----

        ''' <summary>What lies under a point of the control, from the last painting.</summary>
        Public Function CalcHitInfo(p As Point) As ChartHitInfo
            Dim hi As New ChartHitInfo With {.HitTest = ChartHitTest.None}
            For i = mAnnotationRects.Count - 1 To 0 Step -1
                If mAnnotationRects(i).Value.Contains(p) Then
                    hi.HitTest = ChartHitTest.Annotation
                    hi.Annotation = mAnnotationRects(i).Key
                    hi.HitObject = hi.Annotation
                    Return hi
                End If
            Next
            For Each kv In mTitleRects
                If kv.Value.Contains(p) Then
                    hi.HitTest = ChartHitTest.ChartTitle
                    hi.HitObject = kv.Key
                    Return hi
                End If
            Next
            For Each kv In mAxisTitleRects
                If kv.Value.Contains(p) Then
                    hi.HitTest = ChartHitTest.AxisTitle
                    hi.Axis = kv.Key
                    hi.HitObject = kv.Key.Title
                    Return hi
                End If
            Next
            If mLegendRect.Contains(p) Then
                hi.HitTest = ChartHitTest.Legend
                hi.HitObject = Legend
                Return hi
            End If
            Dim best As Tuple(Of Series, SeriesPoint, PointF) = Nothing
            Dim bestD = 5.0
            For Each spot In mPointSpots
                Dim d = Math.Sqrt((spot.Item3.X - p.X) ^ 2 + (spot.Item3.Y - p.Y) ^ 2)
                If d <= bestD Then bestD = d : best = spot
            Next
            If best IsNot Nothing Then
                hi.HitTest = ChartHitTest.Series
                hi.Series = best.Item1
                hi.SeriesPoint = best.Item2
                hi.HitObject = best.Item1
                Return hi
            End If
            Dim xy = TryCast(mDiagram, XYDiagram2D)
            If xy IsNot Nothing AndAlso xy.PlotRect.Contains(p) Then
                hi.HitTest = ChartHitTest.Diagram
                hi.HitObject = mDiagram
                Return hi
            End If
            hi.HitTest = ChartHitTest.Chart
            hi.HitObject = Me
            Return hi
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If mDragFrom.HasValue Then
                ScrollBy(e)
                Return
            End If
            Dim hi = CalcHitInfo(e.Location)
            If Equals(hi.HitObject, mHot) Then Return
            mHot = hi.HitObject
            RaiseEvent ObjectHotTracked(Me, New HotTrackEventArgs(hi.HitObject, hi))
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim hi = CalcHitInfo(e.Location)
            Dim args As New HotTrackEventArgs(hi.HitObject, hi)
            RaiseEvent ObjectSelected(Me, args)
            If Not args.Cancel Then
                SelectedItems.Clear()
                If hi.HitObject IsNot Nothing Then SelectedItems.Add(hi.HitObject)
            End If
        End Sub

        Private mDragFrom As Point?

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim xy = TryCast(mDiagram, XYDiagram2D)
            If e.Button = MouseButtons.Left AndAlso xy IsNot Nothing AndAlso xy.PlotRect.Contains(e.Location) AndAlso (xy.EnableAxisXScrolling OrElse xy.EnableAxisYScrolling) Then mDragFrom = e.Location
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            mDragFrom = Nothing
        End Sub

        ''' <summary>Dragging in the plot scrolls the primary axes where scrolling is enabled.</summary>
        Private Sub ScrollBy(e As MouseEventArgs)
            Dim xy = TryCast(mDiagram, XYDiagram2D)
            If Not mDragFrom.HasValue OrElse xy Is Nothing Then Return
            Dim from = mDragFrom.Value
            For Each ax In {xy.AxisX, xy.AxisY}
                If (ax.IsX AndAlso Not xy.EnableAxisXScrolling) OrElse (Not ax.IsX AndAlso Not xy.EnableAxisYScrolling) Then Continue For
                Dim d = PixelToValue(ax, If(ax.IsX, from.X, from.Y), xy.PlotRect) - PixelToValue(ax, If(ax.IsX, e.X, e.Y), xy.PlotRect)
                Dim r = RangeOf(ax)
                SetVisualRange(ax, r.Item1 + d, r.Item2 + d)
            Next
            mDragFrom = e.Location
            RaiseEvent Scroll(Me, New ChartScrollEventArgs(xy.AxisX, xy.AxisY))
        End Sub

        ''' <summary>The wheel zooms the primary axes about the mouse where zooming is enabled.</summary>
        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Dim xy = TryCast(mDiagram, XYDiagram2D)
            If xy Is Nothing OrElse Not xy.PlotRect.Contains(e.Location) Then Return
            Dim f = If(e.Delta > 0, 0.8, 1.25)
            Dim changed = False
            For Each ax In {xy.AxisX, xy.AxisY}
                If (ax.IsX AndAlso Not xy.EnableAxisXZooming) OrElse (Not ax.IsX AndAlso Not xy.EnableAxisYZooming) Then Continue For
                Dim r = RangeOf(ax)
                Dim c = PixelToValue(ax, If(ax.IsX, e.X, e.Y), xy.PlotRect)
                SetVisualRange(ax, c - (c - r.Item1) * f, c + (r.Item2 - c) * f)
                changed = True
            Next
            If changed Then RaiseEvent Zoom(Me, New ChartZoomEventArgs(xy.AxisX, xy.AxisY))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            Invalidate()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraCharts.Wizard

    Public Class WizardPage
        Public Sub New(name As String, target As Object)
            Me.Name = name
            Me.Target = target
        End Sub
        Public ReadOnly Property Name As String
        Public ReadOnly Property Target As Object
    End Class

    Public Class WizardGroup
        Public ReadOnly Property Pages As New List(Of WizardPage)
        Public Sub UnregisterPage(page As WizardPage)
            Pages.Remove(page)
        End Sub
    End Class

    ''' <summary>A dialog with a property grid per chart part (diagram, series, legend, titles).</summary>
    Public Class ChartWizard
        Private ReadOnly mChart As ChartControl

        Public Sub New(chart As ChartControl)
            mChart = chart
            Dim g As New WizardGroup
            g.Pages.Add(New WizardPage("Diagram", chart.Diagram))
            g.Pages.Add(New WizardPage("Series", chart.Series.ToArray()))
            g.Pages.Add(New WizardPage("Legend", chart.Legend))
            g.Pages.Add(New WizardPage("Titles", chart.Titles.ToArray()))
            Groups.Add(g)
        End Sub

        Public ReadOnly Property Groups As New List(Of WizardGroup)

        Public Function ShowDialog() As DialogResult
            Using f As New Form With {.Text = "Chart", .Size = New Size(500, 500), .StartPosition = FormStartPosition.CenterParent}
                Dim tabs As New TabControl With {.Dock = DockStyle.Fill}
                For Each p In Groups.SelectMany(Function(gr) gr.Pages)
                    Dim page As New TabPage(p.Name)
                    Dim grid As New PropertyGrid With {.Dock = DockStyle.Fill}
                    ' This shows only a property grid per page, and any edit just repaints the
                    ' chart. The DevExpress chart wizard has its own dedicated editing pages
                    ' instead.
                    If TypeOf p.Target Is Array Then grid.SelectedObjects = CType(p.Target, Object()) Else grid.SelectedObject = p.Target
                    AddHandler grid.PropertyValueChanged, Sub(s, e) mChart.Invalidate()
                    page.Controls.Add(grid)
                    tabs.TabPages.Add(page)
                Next
                f.Controls.Add(tabs)
                Return f.ShowDialog(mChart.FindForm())
            End Using
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraCharts.Design

    ''' <summary>A list of the chart's palettes; choosing one raises the palette change.</summary>
    Public Class PaletteEditControl
        Inherits UserControl

        Private ReadOnly mList As New ListBox With {.Dock = DockStyle.Fill}
        Private mRepository As Dictionary(Of String, Palette)

        Public Event OnPaletteChanged As EventHandler

        Public Sub New()
            Controls.Add(mList)
            AddHandler mList.SelectedIndexChanged, Sub(s, e) RaiseEvent OnPaletteChanged(Me, e)
        End Sub

        Public Property PaletteRepository As Dictionary(Of String, Palette)
            Get
                Return mRepository
            End Get
            Set(value As Dictionary(Of String, Palette))
                mRepository = value
                mList.Items.Clear()
                If value IsNot Nothing Then
                    For Each k In value.Keys
                        mList.Items.Add(k)
                    Next
                End If
            End Set
        End Property

        Public ReadOnly Property SelectedPalette As Palette
            Get
                If mRepository Is Nothing OrElse mList.SelectedItem Is Nothing Then Return Nothing
                Return mRepository(CStr(mList.SelectedItem))
            End Get
        End Property
    End Class

End Namespace
