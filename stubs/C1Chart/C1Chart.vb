' Stand-in for ComponentOne C1Chart: XY chart groups, series, axes, legend and header drawn by a plain painter.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace C1.Win.C1Chart

    Public Enum Chart2DTypeEnum
        XYPlot = 0
        Bar = 1
        Pie = 2
        Area = 3
        Scatter = 4
    End Enum

    Public Enum SymbolShapeEnum
        None = 0
        Dot = 1
        Box = 2
        Tri = 3
        Diamond = 4
        Star = 5
        Cross = 6
        Circle = 7
        Square = 8
    End Enum

    Public Enum FitTypeEnum
        Line = 0
        Spline = 1
        Beziers = 2
    End Enum

    Public Enum LinePatternEnum
        None = 0
        Solid = 1
        Dash = 2
        Dot = 3
        DashDot = 4
        DashDotDot = 5
    End Enum

    Public Enum BorderStyleEnum
        None = 0
        Solid = 1
        Dashed = 2
        Dotted = 3
        Raised = 4
        Sunken = 5
    End Enum

    Public Enum CompassEnum
        North = 0
        South = 1
        East = 2
        West = 3
    End Enum

    Public Enum DesignerDialogEnum
        DialogForm = 0
        PopupMenu = 1
    End Enum

    Public Enum FormatEnum
        NumericGeneral = 0
        NumericManual = 1
        DateManual = 2
    End Enum

    Public Enum SeriesDisplayEnum
        Show = 0
        Hide = 1
        Exclude = 2
    End Enum

    ' One coordinate list of a series.
    Public Class ChartDataArray
        Friend ReadOnly Values As New List(Of Double)
        Private ReadOnly _series As ChartDataSeries
        Public Property Hole As Double = Double.MaxValue

        Friend Sub New(ByVal series As ChartDataSeries)
            _series = series
        End Sub

        Default Public Property Item(ByVal index As Integer) As Object
            Get
                Return Values(index)
            End Get
            Set(ByVal value As Object)
                While Values.Count <= index
                    Values.Add(Hole)
                End While
                Values(index) = CDbl(value)
                Changed()
            End Set
        End Property

        Public ReadOnly Property Length As Integer
            Get
                Return Values.Count
            End Get
        End Property

        Public Sub Add(ByVal value As Object)
            Values.Add(CDbl(value))
            Changed()
        End Sub

        Public Sub CopyDataIn(ByVal data As Object)
            Values.Clear()
            If data IsNot Nothing Then
                For Each v As Object In CType(data, IEnumerable)
                    Values.Add(CDbl(v))
                Next
            End If
            Changed()
        End Sub

        Public Function CopyDataOut() As Object
            Return Values.ToArray()
        End Function

        Friend Sub Changed()
            If _series IsNot Nothing AndAlso _series.Owner IsNot Nothing Then _series.Owner.Invalidate()
        End Sub
    End Class

    ' Points as (X, Y) pairs over a series' two coordinate lists.
    Public Class ChartPointData
        Private ReadOnly _series As ChartDataSeries

        Friend Sub New(ByVal series As ChartDataSeries)
            _series = series
        End Sub

        Public Sub Add(ByVal pt As PointF)
            _series.X.Values.Add(pt.X)
            _series.Y.Values.Add(pt.Y)
            _series.X.Changed()
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As PointF
            Get
                Return New PointF(CSng(_series.X.Values(index)), CSng(_series.Y.Values(index)))
            End Get
        End Property

        Public ReadOnly Property Length As Integer
            Get
                Return Math.Min(_series.X.Length, _series.Y.Length)
            End Get
        End Property
    End Class

    Public Class LineStyle
        Public Property Color As Color = Color.Black
        Public Property Pattern As LinePatternEnum = LinePatternEnum.Solid
        Public Property Thickness As Integer = 1
    End Class

    Public Class SymbolStyle
        Public Property Shape As SymbolShapeEnum = SymbolShapeEnum.Box
        Public Property Color As Color = Color.Black
        Public Property OutlineColor As Color = Color.Black
        Public Property Size As Integer = 5
    End Class

    Public Class ChartDataSeries
        Friend Owner As C1Chart
        Private ReadOnly _x As ChartDataArray
        Private ReadOnly _y As ChartDataArray
        Private ReadOnly _points As ChartPointData

        Public Property LineStyle As New LineStyle
        Public Property SymbolStyle As New SymbolStyle
        Public Property FitType As FitTypeEnum = FitTypeEnum.Line
        Public Property Label As String = ""
        Public Property LegendEntry As Boolean = True
        Public Property Display As SeriesDisplayEnum = SeriesDisplayEnum.Show

        Public Sub New()
            _x = New ChartDataArray(Me)
            _y = New ChartDataArray(Me)
            _points = New ChartPointData(Me)
        End Sub

        Public ReadOnly Property X As ChartDataArray
            Get
                Return _x
            End Get
        End Property

        Public ReadOnly Property Y As ChartDataArray
            Get
                Return _y
            End Get
        End Property

        Public ReadOnly Property PointData As ChartPointData
            Get
                Return _points
            End Get
        End Property

        Public ReadOnly Property Length As Integer
            Get
                Return Math.Min(_x.Length, _y.Length)
            End Get
        End Property
    End Class

    Public Class ChartDataSeriesCollection
        Implements IEnumerable
        Private ReadOnly _list As New List(Of ChartDataSeries)
        Private ReadOnly _owner As C1Chart

        Friend Sub New(ByVal owner As C1Chart)
            _owner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As ChartDataSeries
            Get
                Return _list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Function Add(ByVal series As ChartDataSeries) As Integer
            series.Owner = _owner
            _list.Add(series)
            _owner.Invalidate()
            Return _list.Count - 1
        End Function

        Public Sub Remove(ByVal series As ChartDataSeries)
            _list.Remove(series)
            _owner.Invalidate()
        End Sub

        Public Sub RemoveAll()
            _list.Clear()
            _owner.Invalidate()
        End Sub

        Public Sub Clear()
            RemoveAll()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class ChartData
        Private ReadOnly _series As ChartDataSeriesCollection

        Friend Sub New(ByVal owner As C1Chart)
            _series = New ChartDataSeriesCollection(owner)
        End Sub

        Public ReadOnly Property SeriesList As ChartDataSeriesCollection
            Get
                Return _series
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ChartDataSeries
            Get
                Return _series(index)
            End Get
        End Property
    End Class

    Public Class ChartGroup
        Private ReadOnly _data As ChartData
        ''' <summary>
        ''' The stub never reads ChartType. PaintGroup draws every group as lines and symbols, so
        ''' Bar, Pie and Area groups still appear as XY plots, unlike C1Chart, which draws bars, pie
        ''' slices or filled areas for those types.
        ''' </summary>
        Public Property ChartType As Chart2DTypeEnum = Chart2DTypeEnum.XYPlot

        Friend Sub New(ByVal owner As C1Chart)
            _data = New ChartData(owner)
        End Sub

        Public ReadOnly Property ChartData As ChartData
            Get
                Return _data
            End Get
        End Property
    End Class

    Public Class ChartGroups
        Private ReadOnly _groups As ChartGroup()

        Friend Sub New(ByVal owner As C1Chart)
            _groups = {New ChartGroup(owner), New ChartGroup(owner)}
        End Sub

        Public ReadOnly Property Group0 As ChartGroup
            Get
                Return _groups(0)
            End Get
        End Property

        Public ReadOnly Property Group1 As ChartGroup
            Get
                Return _groups(1)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ChartGroup
            Get
                Return _groups(index)
            End Get
        End Property
    End Class

    Public Class Rounding
        Public Property All As Integer
    End Class

    Public Class Border
        Public Property BorderStyle As BorderStyleEnum = BorderStyleEnum.None
        Public Property Color As Color = Color.Black
        Public Property Thickness As Integer = 1
        Public Property Rounding As New Rounding
    End Class

    Public Class Style
        Public Property Border As New Border
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property Font As Font
    End Class

    Public Class Axis
        Private ReadOnly _owner As C1Chart
        Private _min As Double
        Private _max As Double = 1
        Private _autoMin As Boolean = True
        Private _autoMax As Boolean = True
        Public Property Text As String = ""
        Public Property AnnoFormat As FormatEnum = FormatEnum.NumericGeneral
        Public Property AnnoFormatString As String = ""
        Public Property Thickness As Integer = 1
        Public Property ForeColor As Color = Color.Black

        Friend Sub New(ByVal owner As C1Chart)
            _owner = owner
        End Sub

        ' With automatic scaling these give the scale the chart draws.
        Public Property Min As Double
            Get
                If _autoMin Then Return _owner.AxisRange(Me).Key
                Return _min
            End Get
            Set(ByVal value As Double)
                _min = value
                _autoMin = False
                _owner.Invalidate()
            End Set
        End Property

        Public Property Max As Double
            Get
                If _autoMax Then Return _owner.AxisRange(Me).Value
                Return _max
            End Get
            Set(ByVal value As Double)
                _max = value
                _autoMax = False
                _owner.Invalidate()
            End Set
        End Property

        Public Property AutoMin As Boolean
            Get
                Return _autoMin
            End Get
            Set(ByVal value As Boolean)
                _autoMin = value
                _owner.Invalidate()
            End Set
        End Property

        Public Property AutoMax As Boolean
            Get
                Return _autoMax
            End Get
            Set(ByVal value As Boolean)
                _autoMax = value
                _owner.Invalidate()
            End Set
        End Property

        Friend ReadOnly Property FixedMin As Double
            Get
                Return _min
            End Get
        End Property

        Friend ReadOnly Property FixedMax As Double
            Get
                Return _max
            End Get
        End Property

        Public Sub SetMinMax(ByVal minValue As Object, ByVal maxValue As Object)
            Min = CDbl(minValue)
            Max = CDbl(maxValue)
        End Sub

        ''' <summary>
        ''' DateManual is handled here like a numeric format: AnnoFormatString is applied to the raw
        ''' Double with ToString. C1Chart instead reads DateManual annotations as dates and formats
        ''' them as dates.
        ''' </summary>
        Friend Function Format(ByVal v As Double) As String
            If AnnoFormat = FormatEnum.NumericManual OrElse AnnoFormatString <> "" Then
                If AnnoFormatString <> "" Then Return v.ToString(AnnoFormatString)
            End If
            Return v.ToString("G4")
        End Function
    End Class

    Public Class PlotArea
        Public Property Boxed As Boolean = True
        Public Property BackColor As Color = Color.Empty
    End Class

    Public Class Area
        Private ReadOnly _x, _y, _y2 As Axis
        Public Property PlotArea As New PlotArea
        Public Property Style As New Style

        Friend Sub New(ByVal owner As C1Chart)
            _x = New Axis(owner)
            _y = New Axis(owner)
            _y2 = New Axis(owner)
        End Sub

        Public ReadOnly Property AxisX As Axis
            Get
                Return _x
            End Get
        End Property

        Public ReadOnly Property AxisY As Axis
            Get
                Return _y
            End Get
        End Property

        Public ReadOnly Property AxisY2 As Axis
            Get
                Return _y2
            End Get
        End Property
    End Class

    Public Class Legend
        Public Property Visible As Boolean
        Public Property Compass As CompassEnum = CompassEnum.East
        Public Property Style As New Style
    End Class

    Public Class Title
        Public Property Visible As Boolean
        Public Property Text As String = ""
        Public Property Style As New Style
    End Class

    ' A text label: its text and font; Name and Tag are free for the program's use.
    Public Class Label
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Font As Font
        Public Property Tag As Object
    End Class

    Public Class C1Chart
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _groups As ChartGroups
        Private ReadOnly _area As Area
        Private ReadOnly _legend As New Legend
        Private ReadOnly _header As New Title
        Private ReadOnly _style As New Style

        ' Designer state saved by the vendor's designer; the .resx that held it is not in the repository.
        Public Property PropBag As String
        Public Property BorderStyle As BorderStyle

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            _groups = New ChartGroups(Me)
            _area = New Area(Me)
            BackColor = SystemColors.Window
        End Sub

        Public ReadOnly Property ChartGroups As ChartGroups
            Get
                Return _groups
            End Get
        End Property

        Public ReadOnly Property ChartArea As Area
            Get
                Return _area
            End Get
        End Property

        Public ReadOnly Property Legend As Legend
            Get
                Return _legend
            End Get
        End Property

        Public ReadOnly Property Header As Title
            Get
                Return _header
            End Get
        End Property

        Public ReadOnly Property Style As Style
            Get
                Return _style
            End Get
        End Property

        ' Empties both chart groups and puts the axes back on automatic scaling.
        Public Sub Reset()
            ' This stub only clears the series of both groups and turns automatic axis scaling
            ' back on. Header, legend, styles, axis text and formats stay as they were, unlike
            ' C1Chart's Reset, which puts the whole chart back to its defaults.
            _groups.Group0.ChartData.SeriesList.RemoveAll()
            _groups.Group1.ChartData.SeriesList.RemoveAll()
            For Each ax As Axis In {_area.AxisX, _area.AxisY, _area.AxisY2}
                ax.AutoMin = True
                ax.AutoMax = True
            Next
            Invalidate()
        End Sub

        ' The chart as drawn, encoded in the given format.
        Public Function GetImage(ByVal format As Imaging.ImageFormat) As Image
            Dim w As Integer = Math.Max(1, Width)
            Dim h As Integer = Math.Max(1, Height)
            Using bmp As New Bitmap(w, h)
                Using g As Graphics = Graphics.FromImage(bmp)
                    PaintChart(g, New Rectangle(0, 0, w, h))
                End Using
                Dim ms As New IO.MemoryStream
                bmp.Save(ms, format)
                ms.Position = 0
                Return Image.FromStream(ms)
            End Using
        End Function

        Public Function GetImage() As Image
            Return GetImage(Imaging.ImageFormat.Png)
        End Function

        ' A property sheet of the chart.
        Public Function ShowProperties(Optional ByVal dialog As DesignerDialogEnum = DesignerDialogEnum.DialogForm) As DialogResult
            ' The dialog argument is ignored. Whatever value is passed, the stub shows a plain
            ' PropertyGrid form over the control, unlike C1Chart, which uses this argument to pick
            ' which of its own designer dialogs to show.
            Using f As New Form
                f.Text = "Chart Properties"
                f.Size = New Size(360, 480)
                f.StartPosition = FormStartPosition.CenterParent
                Dim grid As New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = Me}
                Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
                f.Controls.Add(grid)
                f.Controls.Add(ok)
                f.AcceptButton = ok
                Dim r As DialogResult = f.ShowDialog(FindForm())
                Invalidate()
                Return r
            End Using
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            PaintChart(e.Graphics, ClientRectangle)
            MyBase.OnPaint(e)
        End Sub

#Region "Painter"
        Private Iterator Function ShownSeries(ByVal group As ChartGroup) As IEnumerable(Of ChartDataSeries)
            For Each s As ChartDataSeries In group.ChartData.SeriesList
                If s.Display = SeriesDisplayEnum.Show Then Yield s
            Next
        End Function

        Private Shared Sub Extent(ByVal values As IEnumerable(Of Double), ByVal hole As Double, ByRef lo As Double, ByRef hi As Double)
            For Each v As Double In values
                If v = hole OrElse Double.IsNaN(v) OrElse Double.IsInfinity(v) Then Continue For
                If v < lo Then lo = v
                If v > hi Then hi = v
            Next
        End Sub

        Friend Shared Function NiceStep(ByVal span As Double) As Double
            If span <= 0 OrElse Double.IsNaN(span) OrElse Double.IsInfinity(span) Then Return 1
            Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(span)))
            Dim f As Double = span / mag
            If f <= 1 Then Return mag
            If f <= 2 Then Return 2 * mag
            If f <= 5 Then Return 5 * mag
            Return 10 * mag
        End Function

        ' The axis scale: the data extent rounded out to whole steps, or the set Min and Max.
        Friend Function AxisRange(ByVal ax As Axis) As KeyValuePair(Of Double, Double)
            Dim lo As Double = Double.MaxValue, hi As Double = Double.MinValue
            If ax Is _area.AxisX Then
                For Each grp As ChartGroup In {_groups.Group0, _groups.Group1}
                    For Each s As ChartDataSeries In ShownSeries(grp)
                        Extent(s.X.Values, s.X.Hole, lo, hi)
                    Next
                Next
            Else
                For Each s As ChartDataSeries In ShownSeries(If(ax Is _area.AxisY2, _groups.Group1, _groups.Group0))
                    Extent(s.Y.Values, s.Y.Hole, lo, hi)
                Next
            End If
            If lo > hi Then lo = 0 : hi = 1
            If lo = hi Then lo -= 1 : hi += 1
            Dim stp As Double = NiceStep((hi - lo) / 5)
            Dim min As Double = If(ax.AutoMin, Math.Floor(lo / stp) * stp, ax.FixedMin)
            Dim max As Double = If(ax.AutoMax, Math.Ceiling(hi / stp) * stp, ax.FixedMax)
            If max <= min Then max = min + 1
            Return New KeyValuePair(Of Double, Double)(min, max)
        End Function

        Friend Sub PaintChart(ByVal g As Graphics, ByVal bounds As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using b As New SolidBrush(If(_style.BackColor.IsEmpty, BackColor, _style.BackColor))
                g.FillRectangle(b, bounds)
            End Using
            Dim f As Font = If(_style.Font, Font)
            Dim area As Rectangle = Rectangle.Inflate(bounds, -6, -6)

            If _header.Visible AndAlso _header.Text <> "" Then
                Dim hf As Font = If(_header.Style.Font, f)
                Dim hs As Size = TextRenderer.MeasureText(g, _header.Text, hf)
                TextRenderer.DrawText(g, _header.Text, hf, New Rectangle(area.Left, area.Top, area.Width, hs.Height), ForeColor, TextFormatFlags.HorizontalCenter)
                area.Y += hs.Height + 4
                area.Height -= hs.Height + 4
            End If

            ' Legend entries
            Dim entries As New List(Of ChartDataSeries)
            For Each grp As ChartGroup In {_groups.Group0, _groups.Group1}
                For Each s As ChartDataSeries In ShownSeries(grp)
                    If s.LegendEntry AndAlso s.Label <> "" Then entries.Add(s)
                Next
            Next
            Dim legendRect As Rectangle = Rectangle.Empty
            If _legend.Visible AndAlso entries.Count > 0 Then
                Dim lineH As Integer = f.Height + 2
                Dim textW As Integer = entries.Max(Function(s) TextRenderer.MeasureText(g, s.Label, f).Width) + 28
                Select Case _legend.Compass
                    Case CompassEnum.South
                        legendRect = New Rectangle(area.Left, area.Bottom - lineH * entries.Count, area.Width, lineH * entries.Count)
                        area.Height -= legendRect.Height + 4
                    Case CompassEnum.North
                        legendRect = New Rectangle(area.Left, area.Top, area.Width, lineH * entries.Count)
                        area.Y += legendRect.Height + 4
                        area.Height -= legendRect.Height + 4
                    Case CompassEnum.West
                        legendRect = New Rectangle(area.Left, area.Top, textW, lineH * entries.Count)
                        area.X += textW + 4
                        area.Width -= textW + 4
                    Case Else
                        legendRect = New Rectangle(area.Right - textW, area.Top, textW, lineH * entries.Count)
                        area.Width -= textW + 4
                End Select
                Dim y As Integer = legendRect.Top
                For Each s As ChartDataSeries In entries
                    Using p As New Pen(s.LineStyle.Color, Math.Max(1, s.LineStyle.Thickness))
                        g.DrawLine(p, legendRect.Left + 2, y + lineH \ 2, legendRect.Left + 20, y + lineH \ 2)
                    End Using
                    TextRenderer.DrawText(g, s.Label, f, New Point(legendRect.Left + 24, y), ForeColor)
                    y += lineH
                Next
            End If

            ' Scales
            Dim hasY2 As Boolean = _groups.Group1.ChartData.SeriesList.Count > 0
            Dim xr As KeyValuePair(Of Double, Double) = AxisRange(_area.AxisX)
            Dim yr As KeyValuePair(Of Double, Double) = AxisRange(_area.AxisY)
            Dim y2r As KeyValuePair(Of Double, Double) = AxisRange(_area.AxisY2)
            Dim xmin As Double = xr.Key, xmax As Double = xr.Value
            Dim ymin As Double = yr.Key, ymax As Double = yr.Value
            Dim y2min As Double = y2r.Key, y2max As Double = y2r.Value

            ' Plot rectangle: room for tick labels and axis titles
            Dim labelW As Integer = TextRenderer.MeasureText(g, _area.AxisY.Format(ymax), f).Width + 6
            Dim plot As New Rectangle(area.Left + labelW + If(_area.AxisY.Text <> "", f.Height + 4, 0), area.Top + f.Height \ 2,
                                      0, 0)
            Dim rightRoom As Integer = If(hasY2, TextRenderer.MeasureText(g, _area.AxisY2.Format(y2max), f).Width + 6 + If(_area.AxisY2.Text <> "", f.Height + 4, 0), 10)
            plot.Width = Math.Max(10, area.Right - rightRoom - plot.Left)
            plot.Height = Math.Max(10, area.Bottom - (f.Height + 6) - If(_area.AxisX.Text <> "", f.Height + 4, 0) - plot.Top)
            If Not _area.PlotArea.BackColor.IsEmpty Then
                Using b As New SolidBrush(_area.PlotArea.BackColor)
                    g.FillRectangle(b, plot)
                End Using
            End If

            ' Axes, ticks and titles
            Using axisPen As New Pen(_area.AxisX.ForeColor, Math.Max(1, _area.AxisX.Thickness))
                g.DrawLine(axisPen, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            End Using
            Using axisPen As New Pen(_area.AxisY.ForeColor, Math.Max(1, _area.AxisY.Thickness))
                g.DrawLine(axisPen, plot.Left, plot.Top, plot.Left, plot.Bottom)
            End Using
            If _area.PlotArea.Boxed Then g.DrawRectangle(Pens.Gray, plot)
            For Each v As Double In Ticks(xmin, xmax)
                Dim px As Integer = plot.Left + CInt((v - xmin) / (xmax - xmin) * plot.Width)
                g.DrawLine(Pens.Gray, px, plot.Bottom, px, plot.Bottom + 3)
                TextRenderer.DrawText(g, _area.AxisX.Format(v), f, New Rectangle(px - 40, plot.Bottom + 4, 80, f.Height + 2), _area.AxisX.ForeColor, TextFormatFlags.HorizontalCenter)
            Next
            For Each v As Double In Ticks(ymin, ymax)
                Dim py As Integer = plot.Bottom - CInt((v - ymin) / (ymax - ymin) * plot.Height)
                g.DrawLine(Pens.Gray, plot.Left - 3, py, plot.Left, py)
                TextRenderer.DrawText(g, _area.AxisY.Format(v), f, New Rectangle(plot.Left - labelW - 2, py - f.Height \ 2, labelW, f.Height + 2), _area.AxisY.ForeColor, TextFormatFlags.Right)
            Next
            If hasY2 Then
                For Each v As Double In Ticks(y2min, y2max)
                    Dim py As Integer = plot.Bottom - CInt((v - y2min) / (y2max - y2min) * plot.Height)
                    g.DrawLine(Pens.Gray, plot.Right, py, plot.Right + 3, py)
                    TextRenderer.DrawText(g, _area.AxisY2.Format(v), f, New Point(plot.Right + 4, py - f.Height \ 2), _area.AxisY2.ForeColor)
                Next
            End If
            If _area.AxisX.Text <> "" Then
                TextRenderer.DrawText(g, _area.AxisX.Text, f, New Rectangle(plot.Left, plot.Bottom + f.Height + 6, plot.Width, f.Height + 2), _area.AxisX.ForeColor, TextFormatFlags.HorizontalCenter)
            End If
            DrawVerticalText(g, _area.AxisY.Text, f, _area.AxisY.ForeColor, area.Left, plot)
            If hasY2 Then DrawVerticalText(g, _area.AxisY2.Text, f, _area.AxisY2.ForeColor, area.Right - f.Height - 2, plot)

            ' Series
            Dim state As GraphicsState = g.Save()
            g.SetClip(Rectangle.Inflate(plot, 4, 4))
            PaintGroup(g, _groups.Group0, plot, xmin, xmax, ymin, ymax)
            PaintGroup(g, _groups.Group1, plot, xmin, xmax, y2min, y2max)
            g.Restore(state)

            ' Border
            If _area.Style.Border.BorderStyle <> BorderStyleEnum.None Then
                ' Every style other than None is drawn as one flat solid line, so Dashed, Dotted,
                ' Raised and Sunken all look the same, and Rounding is never read. C1Chart draws
                ' dashed, dotted and 3D raised or sunken borders and honours rounded corners.
                Using p As New Pen(_area.Style.Border.Color, Math.Max(1, _area.Style.Border.Thickness))
                    g.DrawRectangle(p, Rectangle.Inflate(bounds, -1, -1))
                End Using
            End If
            If BorderStyle <> BorderStyle.None OrElse _style.Border.BorderStyle <> BorderStyleEnum.None Then
                ControlPaint.DrawBorder(g, bounds, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            End If
        End Sub

        Private Shared Iterator Function Ticks(ByVal min As Double, ByVal max As Double) As IEnumerable(Of Double)
            Dim stp As Double = NiceStep((max - min) / 5)
            Dim v As Double = Math.Ceiling(min / stp - 0.000001) * stp
            While v <= max + stp * 0.000001
                Yield If(Math.Abs(v) < stp * 0.000001, 0, v)
                v += stp
            End While
        End Function

        Private Shared Sub DrawVerticalText(ByVal g As Graphics, ByVal text As String, ByVal f As Font, ByVal color As Color, ByVal x As Integer, ByVal plot As Rectangle)
            If text = "" Then Return
            Dim state As GraphicsState = g.Save()
            g.TranslateTransform(x, plot.Top + plot.Height \ 2)
            g.RotateTransform(-90)
            Using b As New SolidBrush(color)
                Using sf As New StringFormat With {.Alignment = StringAlignment.Center}
                    g.DrawString(text, f, b, 0, 0, sf)
                End Using
            End Using
            g.Restore(state)
        End Sub

        Private Sub PaintGroup(ByVal g As Graphics, ByVal group As ChartGroup, ByVal plot As Rectangle,
                               ByVal xmin As Double, ByVal xmax As Double, ByVal ymin As Double, ByVal ymax As Double)
            For Each s As ChartDataSeries In ShownSeries(group)
                Dim pts As New List(Of PointF)
                Dim runs As New List(Of PointF())
                For i As Integer = 0 To s.Length - 1
                    Dim xv As Double = s.X.Values(i)
                    Dim yv As Double = s.Y.Values(i)
                    If xv = s.X.Hole OrElse yv = s.Y.Hole Then
                        If pts.Count > 0 Then runs.Add(pts.ToArray()) : pts.Clear()
                        Continue For
                    End If
                    pts.Add(New PointF(CSng(plot.Left + (xv - xmin) / (xmax - xmin) * plot.Width),
                                       CSng(plot.Bottom - (yv - ymin) / (ymax - ymin) * plot.Height)))
                Next
                If pts.Count > 0 Then runs.Add(pts.ToArray())
                If s.LineStyle.Pattern <> LinePatternEnum.None Then
                    Using p As New Pen(s.LineStyle.Color, Math.Max(1, s.LineStyle.Thickness))
                        Select Case s.LineStyle.Pattern
                            Case LinePatternEnum.Dash : p.DashStyle = DashStyle.Dash
                            Case LinePatternEnum.Dot : p.DashStyle = DashStyle.Dot
                            Case LinePatternEnum.DashDot : p.DashStyle = DashStyle.DashDot
                            Case LinePatternEnum.DashDotDot : p.DashStyle = DashStyle.DashDotDot
                        End Select
                        For Each run As PointF() In runs
                            If run.Length < 2 Then Continue For
                            ' Both Spline and Beziers go through DrawCurve, which draws a cardinal
                            ' spline through the points. C1Chart draws true Bezier curves for
                            ' Beziers, so curves here can differ in shape from that chart.
                            If s.FitType = FitTypeEnum.Line Then g.DrawLines(p, run) Else g.DrawCurve(p, run)
                        Next
                    End Using
                End If
                If s.SymbolStyle.Shape <> SymbolShapeEnum.None Then
                    For Each run As PointF() In runs
                        For Each pt As PointF In run
                            DrawSymbol(g, s.SymbolStyle, pt)
                        Next
                    Next
                End If
            Next
        End Sub

        Private Shared Sub DrawSymbol(ByVal g As Graphics, ByVal st As SymbolStyle, ByVal pt As PointF)
            Dim r As Single = Math.Max(2, st.Size) / 2.0F
            Using b As New SolidBrush(st.Color), p As New Pen(st.OutlineColor)
                Select Case st.Shape
                    Case SymbolShapeEnum.Dot, SymbolShapeEnum.Circle
                        g.FillEllipse(b, pt.X - r, pt.Y - r, 2 * r, 2 * r)
                        g.DrawEllipse(p, pt.X - r, pt.Y - r, 2 * r, 2 * r)
                    Case SymbolShapeEnum.Tri
                        Dim tri As PointF() = {New PointF(pt.X, pt.Y - r), New PointF(pt.X + r, pt.Y + r), New PointF(pt.X - r, pt.Y + r)}
                        g.FillPolygon(b, tri)
                        g.DrawPolygon(p, tri)
                    Case SymbolShapeEnum.Diamond
                        Dim dia As PointF() = {New PointF(pt.X, pt.Y - r), New PointF(pt.X + r, pt.Y), New PointF(pt.X, pt.Y + r), New PointF(pt.X - r, pt.Y)}
                        g.FillPolygon(b, dia)
                        g.DrawPolygon(p, dia)
                    Case SymbolShapeEnum.Star, SymbolShapeEnum.Cross
                        Using sp As New Pen(st.Color)
                            g.DrawLine(sp, pt.X - r, pt.Y, pt.X + r, pt.Y)
                            g.DrawLine(sp, pt.X, pt.Y - r, pt.X, pt.Y + r)
                            If st.Shape = SymbolShapeEnum.Star Then
                                g.DrawLine(sp, pt.X - r, pt.Y - r, pt.X + r, pt.Y + r)
                                g.DrawLine(sp, pt.X - r, pt.Y + r, pt.X + r, pt.Y - r)
                            End If
                        End Using
                    Case Else
                        g.FillRectangle(b, pt.X - r, pt.Y - r, 2 * r, 2 * r)
                        g.DrawRectangle(p, pt.X - r, pt.Y - r, 2 * r, 2 * r)
                End Select
            End Using
        End Sub
#End Region

    End Class

End Namespace
