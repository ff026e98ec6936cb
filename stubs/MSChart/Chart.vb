' Stand-in for the framework's Chart control (System.Windows.Forms.DataVisualization.Charting), because Mono's has no implementation: the control, its plain painter, image saving and printing.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Titles on top, then the chart areas stacked from top to bottom, each a plot rectangle with
    ''' grid lines, the X axis below, Y on the left and Y2 on the right, and its series drawn as
    ''' lines with markers.
    ''' </summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        ' Colours of series that have none of their own, by their place in the chart
        Private Shared ReadOnly Palette As Color() = {Color.RoyalBlue, Color.OrangeRed, Color.SeaGreen,
            Color.Goldenrod, Color.MediumPurple, Color.SaddleBrown}

        Private mBorderlineColor As Color = Color.Empty
        Private mBorderlineDashStyle As ChartDashStyle = ChartDashStyle.NotSet

        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Titles As TitleCollection
        Public ReadOnly Property Printing As PrintingManager

        Public Sub New()
            ChartAreas = New ChartAreaCollection(Me)
            Series = New SeriesCollection(Me)
            Titles = New TitleCollection(Me)
            Printing = New PrintingManager(Me)
            Me.BackColor = Color.White
            Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                        ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property BorderlineColor() As Color
            Get
                Return mBorderlineColor
            End Get
            Set(ByVal value As Color)
                mBorderlineColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Style of the line round the whole chart; NotSet draws none.</summary>
        Public Property BorderlineDashStyle() As ChartDashStyle
            Get
                Return mBorderlineDashStyle
            End Get
            Set(ByVal value As ChartDashStyle)
                mBorderlineDashStyle = value
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>Writes the chart, at its size on screen, to a file in the given image format.</summary>
        Public Sub SaveImage(ByVal imageFileName As String, ByVal format As ImageFormat)
            Using Image As Bitmap = RenderBitmap()
                Image.Save(imageFileName, format)
            End Using
        End Sub

        ''' <summary>Writes the chart, at its size on screen, to a stream in the given image format.</summary>
        Public Sub SaveImage(ByVal imageStream As Stream, ByVal format As ImageFormat)
            Using Image As Bitmap = RenderBitmap()
                Image.Save(imageStream, format)
            End Using
        End Sub

        Private Function RenderBitmap() As Bitmap
            Dim Image As New Bitmap(Math.Max(1, Me.Width), Math.Max(1, Me.Height))
            Using G As Graphics = Graphics.FromImage(Image)
                PaintChart(G, New Rectangle(0, 0, Image.Width, Image.Height))
            End Using
            Return Image
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            PaintChart(e.Graphics, Me.ClientRectangle)
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>Draws the whole chart into the given rectangle of any surface (screen, image or page).</summary>
        Friend Sub PaintChart(ByVal g As Graphics, ByVal bounds As Rectangle)
            If bounds.Width < 4 OrElse bounds.Height < 4 Then Exit Sub
            Dim SavedClip As Region = g.Clip
            g.SetClip(bounds)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using Back As New SolidBrush(Me.BackColor)
                g.FillRectangle(Back, bounds)
            End Using

            ' Titles
            Dim Top As Single = bounds.Top + 4
            Dim Centred As New StringFormat With {.Alignment = StringAlignment.Center}
            For Each ChartTitle As Title In Titles
                If ChartTitle.Text = "" Then Continue For
                Dim TitleSize As SizeF = g.MeasureString(ChartTitle.Text, ChartTitle.Font, bounds.Width - 8, Centred)
                Using TitleBrush As New SolidBrush(ChartTitle.ForeColor)
                    g.DrawString(ChartTitle.Text, ChartTitle.Font, TitleBrush,
                                 New RectangleF(bounds.Left + 4, Top, bounds.Width - 8, TitleSize.Height), Centred)
                End Using
                Top += TitleSize.Height + 2
            Next

            If ChartAreas.Count > 0 Then
                ' Scales first: the label widths they give set the margins.
                For Each Area As ChartArea In ChartAreas
                    ResolveScales(Area)
                Next

                ' Margins of each area's plot rectangle inside its share of the height
                Dim Count As Integer = ChartAreas.Count
                Dim Lefts(Count - 1) As Single
                Dim Rights(Count - 1) As Single
                Dim Bottoms(Count - 1) As Single
                Dim Aligned As Boolean = False
                For I As Integer = 0 To Count - 1
                    Dim Area As ChartArea = ChartAreas(I)
                    ' The end labels of the X axis stand half outside the plot.
                    Dim XLabelHalf As Single = XLabelHalfWidth(g, Area.AxisX, IsShown(Area, Area.AxisX))
                    Lefts(I) = Math.Max(YAxisWidth(g, Area.AxisY, IsShown(Area, Area.AxisY)), XLabelHalf) + 8
                    Rights(I) = Math.Max(YAxisWidth(g, Area.AxisY2, IsShown(Area, Area.AxisY2)), XLabelHalf) + 12
                    Bottoms(I) = XAxisHeight(g, Area.AxisX, IsShown(Area, Area.AxisX)) + 6
                    If Area.AlignWithChartArea <> "" AndAlso ChartAreas.IndexOf(Area.AlignWithChartArea) >= 0 Then Aligned = True
                Next
                ' Aligned areas share the widest margins, so their plots line up one above the other.
                If Aligned Then
                    Dim MaxLeft As Single = Lefts.Max()
                    Dim MaxRight As Single = Rights.Max()
                    For I As Integer = 0 To Count - 1
                        Lefts(I) = MaxLeft : Rights(I) = MaxRight
                    Next
                End If

                Dim AreaHeight As Single = (bounds.Bottom - 4 - Top) / Count
                For I As Integer = 0 To Count - 1
                    Dim AreaTop As Single = Top + I * AreaHeight
                    Dim Plot As New RectangleF(bounds.Left + Lefts(I), AreaTop + 8,
                                               bounds.Width - Lefts(I) - Rights(I), AreaHeight - 8 - Bottoms(I))
                    If Plot.Width > 4 AndAlso Plot.Height > 4 Then PaintArea(g, ChartAreas(I), Plot)
                Next
            End If

            If mBorderlineDashStyle <> ChartDashStyle.NotSet AndAlso Not mBorderlineColor.IsEmpty Then
                Using Border As New Pen(mBorderlineColor)
                    Border.DashStyle = ToDashStyle(mBorderlineDashStyle)
                    g.DrawRectangle(Border, bounds.Left, bounds.Top, bounds.Width - 1, bounds.Height - 1)
                End Using
            End If
            g.Clip = SavedClip
        End Sub

        Private Shared Function ToDashStyle(ByVal style As ChartDashStyle) As DashStyle
            Select Case style
                Case ChartDashStyle.Dash : Return DashStyle.Dash
                Case ChartDashStyle.DashDot : Return DashStyle.DashDot
                Case ChartDashStyle.DashDotDot : Return DashStyle.DashDotDot
                Case ChartDashStyle.Dot : Return DashStyle.Dot
                Case Else : Return DashStyle.Solid
            End Select
        End Function

        ''' <summary>The series drawn in an area: those naming it, and those naming no area there is go to the first.</summary>
        Private Function AreaSeries(ByVal area As ChartArea) As List(Of Series)
            Dim Found As New List(Of Series)
            For Each Item As Series In Series
                Dim Index As Integer = ChartAreas.IndexOf(Item.ChartArea)
                If Index < 0 Then Index = 0
                If ChartAreas(Index) Is area Then Found.Add(Item)
            Next
            Return Found
        End Function

        Private Sub ResolveScales(ByVal area As ChartArea)
            Dim XMin As Double = Double.NaN, XMax As Double = Double.NaN
            Dim YMin As Double = Double.NaN, YMax As Double = Double.NaN
            Dim Y2Min As Double = Double.NaN, Y2Max As Double = Double.NaN
            For Each Item As Series In AreaSeries(area)
                For Each Point As DataPoint In Item.Points
                    Dim Y As Double = PointY(Point)
                    If Double.IsNaN(Point.XValue) OrElse Double.IsNaN(Y) OrElse
                        Double.IsInfinity(Point.XValue) OrElse Double.IsInfinity(Y) Then Continue For
                    Widen(XMin, XMax, Point.XValue)
                    If Item.YAxisType = AxisType.Secondary Then
                        Widen(Y2Min, Y2Max, Y)
                    Else
                        Widen(YMin, YMax, Y)
                    End If
                Next
            Next
            area.AxisX.ResolveScale(XMin, XMax)
            area.AxisY.ResolveScale(YMin, YMax)
            area.AxisY2.ResolveScale(Y2Min, Y2Max)
        End Sub

        Private Shared Sub Widen(ByRef low As Double, ByRef high As Double, ByVal value As Double)
            If Double.IsNaN(low) OrElse value < low Then low = value
            If Double.IsNaN(high) OrElse value > high Then high = value
        End Sub

        Private Shared Function PointY(ByVal point As DataPoint) As Double
            If point.YValues Is Nothing OrElse point.YValues.Length = 0 Then Return Double.NaN
            Return point.YValues(0)
        End Function

        ''' <summary>Auto shows X and Y always, Y2 only when a series of the area is drawn against it.</summary>
        Private Function IsShown(ByVal area As ChartArea, ByVal axis As Axis) As Boolean
            Select Case axis.Enabled
                Case AxisEnabled.True : Return True
                Case AxisEnabled.False : Return False
            End Select
            If axis.Kind <> AxisName.Y2 Then Return True
            For Each Item As Series In AreaSeries(area)
                If Item.YAxisType = AxisType.Secondary Then Return True
            Next
            Return False
        End Function

        ''' <summary>The labels an axis shows, by value; the two end labels only when IsEndLabelVisible.</summary>
        Private Shared Function AxisLabels(ByVal axis As Axis) As List(Of Double)
            Dim Values As List(Of Double) = axis.GridValues()
            If Not axis.LabelStyle.Enabled Then Return New List(Of Double)
            If Not axis.LabelStyle.IsEndLabelVisible AndAlso Values.Count > 0 Then
                Dim Tolerance As Double = axis.DrawInterval * 0.000001
                If Math.Abs(Values(0) - axis.DrawMinimum) < Tolerance Then Values.RemoveAt(0)
                If Values.Count > 0 AndAlso Math.Abs(Values(Values.Count - 1) - axis.DrawMaximum) < Tolerance Then Values.RemoveAt(Values.Count - 1)
            End If
            Return Values
        End Function

        Private Shared Function YAxisWidth(ByVal g As Graphics, ByVal axis As Axis, ByVal shown As Boolean) As Single
            If Not shown Then Return 0
            Dim Width As Single = 0
            For Each Value As Double In AxisLabels(axis)
                Width = Math.Max(Width, g.MeasureString(axis.FormatLabel(Value), axis.LabelStyle.Font).Width)
            Next
            Width += 6
            If axis.Title <> "" Then Width += g.MeasureString(axis.Title, axis.TitleFont).Height + 4
            Return Width
        End Function

        Private Shared Function XLabelHalfWidth(ByVal g As Graphics, ByVal axis As Axis, ByVal shown As Boolean) As Single
            If Not shown Then Return 0
            Dim Width As Single = 0
            For Each Value As Double In AxisLabels(axis)
                Width = Math.Max(Width, g.MeasureString(axis.FormatLabel(Value), axis.LabelStyle.Font).Width)
            Next
            Return Width / 2
        End Function

        Private Shared Function XAxisHeight(ByVal g As Graphics, ByVal axis As Axis, ByVal shown As Boolean) As Single
            If Not shown Then Return 0
            Dim Height As Single = 6
            If AxisLabels(axis).Count > 0 Then Height += axis.LabelStyle.Font.GetHeight(g) + 2
            If axis.Title <> "" Then Height += g.MeasureString(axis.Title, axis.TitleFont).Height + 2
            Return Height
        End Function

        Private Shared Function MapX(ByVal axis As Axis, ByVal plot As RectangleF, ByVal value As Double) As Single
            Return CSng(plot.Left + (value - axis.DrawMinimum) / (axis.DrawMaximum - axis.DrawMinimum) * plot.Width)
        End Function

        Private Shared Function MapY(ByVal axis As Axis, ByVal plot As RectangleF, ByVal value As Double) As Single
            Return CSng(plot.Bottom - (value - axis.DrawMinimum) / (axis.DrawMaximum - axis.DrawMinimum) * plot.Height)
        End Function

        Private Sub PaintArea(ByVal g As Graphics, ByVal area As ChartArea, ByVal plot As RectangleF)
            Dim XAxis As Axis = area.AxisX
            Dim YAxis As Axis = area.AxisY
            Dim Y2Axis As Axis = area.AxisY2
            Dim ShowX As Boolean = IsShown(area, XAxis)
            Dim ShowY As Boolean = IsShown(area, YAxis)
            Dim ShowY2 As Boolean = IsShown(area, Y2Axis)

            ' Grid lines at each interval of the X and primary Y axes
            Using Grid As New Pen(Color.Silver)
                If ShowX Then
                    For Each Value As Double In XAxis.GridValues()
                        Dim X As Single = MapX(XAxis, plot, Value)
                        g.DrawLine(Grid, X, plot.Top, X, plot.Bottom)
                    Next
                End If
                If ShowY Then
                    For Each Value As Double In YAxis.GridValues()
                        Dim Y As Single = MapY(YAxis, plot, Value)
                        g.DrawLine(Grid, plot.Left, Y, plot.Right, Y)
                    Next
                End If
            End Using

            ' Axis lines, ticks, labels and titles
            Using AxisPen As New Pen(Color.Black), LabelBrush As New SolidBrush(Color.Black)
                Dim RightAligned As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
                Dim LeftAligned As New StringFormat With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center}
                Dim TopCentred As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Near}

                If ShowX Then
                    g.DrawLine(AxisPen, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
                    Dim Below As Single = plot.Bottom + 6
                    For Each Value As Double In XAxis.GridValues()
                        Dim X As Single = MapX(XAxis, plot, Value)
                        g.DrawLine(AxisPen, X, plot.Bottom, X, plot.Bottom + 4)
                    Next
                    Dim Labels As List(Of Double) = AxisLabels(XAxis)
                    For Each Value As Double In Labels
                        g.DrawString(XAxis.FormatLabel(Value), XAxis.LabelStyle.Font, LabelBrush, MapX(XAxis, plot, Value), Below, TopCentred)
                    Next
                    If Labels.Count > 0 Then Below += XAxis.LabelStyle.Font.GetHeight(g) + 2
                    If XAxis.Title <> "" Then
                        Using TitleBrush As New SolidBrush(XAxis.TitleForeColor)
                            g.DrawString(XAxis.Title, XAxis.TitleFont, TitleBrush, plot.Left + plot.Width / 2, Below, TopCentred)
                        End Using
                    End If
                End If

                If ShowY Then
                    g.DrawLine(AxisPen, plot.Left, plot.Top, plot.Left, plot.Bottom)
                    PaintYAxis(g, YAxis, plot, plot.Left, -1, AxisPen, LabelBrush, RightAligned)
                End If
                If ShowY2 Then
                    g.DrawLine(AxisPen, plot.Right, plot.Top, plot.Right, plot.Bottom)
                    PaintYAxis(g, Y2Axis, plot, plot.Right, 1, AxisPen, LabelBrush, LeftAligned)
                End If
            End Using

            ' Series, clipped to the plot
            Dim SavedClip As Region = g.Clip
            g.IntersectClip(RectangleF.Inflate(plot, 1, 1))
            For Each Item As Series In AreaSeries(area)
                Dim YScale As Axis = If(Item.YAxisType = AxisType.Secondary, Y2Axis, YAxis)
                PaintSeries(g, Item, XAxis, YScale, plot)
            Next
            g.Clip = SavedClip
        End Sub

        ''' <summary>Ticks, labels and rotated title of a Y axis; side is -1 for the left axis, 1 for the right.</summary>
        Private Shared Sub PaintYAxis(ByVal g As Graphics, ByVal axis As Axis, ByVal plot As RectangleF, ByVal x As Single,
                                      ByVal side As Integer, ByVal axisPen As Pen, ByVal labelBrush As Brush, ByVal format As StringFormat)
            For Each Value As Double In axis.GridValues()
                Dim Y As Single = MapY(axis, plot, Value)
                g.DrawLine(axisPen, x, Y, x + side * 4, Y)
            Next
            Dim LabelWidth As Single = 0
            For Each Value As Double In AxisLabels(axis)
                Dim Text As String = axis.FormatLabel(Value)
                LabelWidth = Math.Max(LabelWidth, g.MeasureString(Text, axis.LabelStyle.Font).Width)
                g.DrawString(Text, axis.LabelStyle.Font, labelBrush, x + side * 6, MapY(axis, plot, Value), format)
            Next
            If axis.Title <> "" Then
                Dim TitleHeight As Single = g.MeasureString(axis.Title, axis.TitleFont).Height
                Dim Centre As Single = x + side * (6 + LabelWidth + 4 + TitleHeight / 2)
                Dim State As GraphicsState = g.Save()
                g.TranslateTransform(Centre, plot.Top + plot.Height / 2)
                g.RotateTransform(If(side < 0, -90, 90))
                Using TitleBrush As New SolidBrush(axis.TitleForeColor)
                    g.DrawString(axis.Title, axis.TitleFont, TitleBrush, 0, 0,
                                 New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
                End Using
                g.Restore(State)
            End If
        End Sub

        ''' <summary>
        ''' Every series is drawn as a line with markers in this stub, whatever its chart type,
        ''' while the framework's Chart draws each series by its ChartType, which is Column by
        ''' default.
        ''' </summary>
        Private Sub PaintSeries(ByVal g As Graphics, ByVal item As Series, ByVal xAxis As Axis, ByVal yAxis As Axis, ByVal plot As RectangleF)
            Dim LineColor As Color = item.Color
            ' A series with no colour of its own gets one from the fixed six-colour list by its
            ' index in this stub, while the framework's Chart takes it from its palette,
            ' BrightPastel by default.
            If LineColor.IsEmpty Then LineColor = Palette(Series.IndexOf(item) Mod Palette.Length)
            Dim MarkerColor As Color = If(item.MarkerColor.IsEmpty, LineColor, item.MarkerColor)

            ' Each segment takes the colour of the point it ends at, or the line colour; the line
            ' breaks at points that have no value.
            Dim Places As New List(Of PointF)
            Dim PlaceColors As New List(Of Color)
            Dim HasLast As Boolean = False
            Dim Last As PointF
            For Each Point As DataPoint In item.Points
                Dim Y As Double = PointY(Point)
                If Double.IsNaN(Point.XValue) OrElse Double.IsNaN(Y) OrElse
                    Double.IsInfinity(Point.XValue) OrElse Double.IsInfinity(Y) Then
                    HasLast = False
                    Continue For
                End If
                ' Coordinates far outside the plot (a point well beyond a set axis end) are held
                ' within GDI+'s reach; the clip hides them anyway.
                Dim Place As New PointF(Math.Max(-100000.0!, Math.Min(100000.0!, MapX(xAxis, plot, Point.XValue))),
                                        Math.Max(-100000.0!, Math.Min(100000.0!, MapY(yAxis, plot, Y))))
                If HasLast Then
                    Using LinePen As New Pen(If(Point.Color.IsEmpty, LineColor, Point.Color), 1.5!)
                        g.DrawLine(LinePen, Last, Place)
                    End Using
                End If
                Last = Place : HasLast = True
                Places.Add(Place)
                PlaceColors.Add(If(Point.Color.IsEmpty, MarkerColor, Point.Color))
            Next

            If item.MarkerStyle <> MarkerStyle.None AndAlso item.MarkerSize > 0 Then
                For I As Integer = 0 To Places.Count - 1
                    PaintMarker(g, item.MarkerStyle, item.MarkerSize, Places(I), PlaceColors(I))
                Next
            End If
        End Sub

        Private Shared Sub PaintMarker(ByVal g As Graphics, ByVal style As MarkerStyle, ByVal size As Integer, ByVal centre As PointF, ByVal colour As Color)
            Dim Half As Single = size / 2.0!
            Dim Box As New RectangleF(centre.X - Half, centre.Y - Half, size, size)
            Using Fill As New SolidBrush(colour)
                Select Case style
                    Case MarkerStyle.Square
                        g.FillRectangle(Fill, Box)
                    Case MarkerStyle.Circle
                        g.FillEllipse(Fill, Box)
                    Case MarkerStyle.Diamond
                        g.FillPolygon(Fill, {New PointF(centre.X, Box.Top), New PointF(Box.Right, centre.Y),
                                             New PointF(centre.X, Box.Bottom), New PointF(Box.Left, centre.Y)})
                    Case MarkerStyle.Triangle
                        g.FillPolygon(Fill, {New PointF(centre.X, Box.Top), New PointF(Box.Right, Box.Bottom),
                                             New PointF(Box.Left, Box.Bottom)})
                    Case MarkerStyle.Cross
                        Dim Arm As Single = size / 6.0!
                        g.FillRectangle(Fill, centre.X - Arm, Box.Top, 2 * Arm, size)
                        g.FillRectangle(Fill, Box.Left, centre.Y - Arm, size, 2 * Arm)
                    Case MarkerStyle.Star4
                        g.FillPolygon(Fill, StarPoints(centre, Half, 4))
                    Case MarkerStyle.Star5
                        g.FillPolygon(Fill, StarPoints(centre, Half, 5))
                    Case MarkerStyle.Star6
                        g.FillPolygon(Fill, StarPoints(centre, Half, 6))
                    Case MarkerStyle.Star10
                        g.FillPolygon(Fill, StarPoints(centre, Half, 10))
                End Select
            End Using
        End Sub

        ''' <summary>A star of the given number of points, the inner corners at 40% of the radius, one point straight up.</summary>
        Private Shared Function StarPoints(ByVal centre As PointF, ByVal radius As Single, ByVal points As Integer) As PointF()
            Dim Corners(2 * points - 1) As PointF
            For I As Integer = 0 To 2 * points - 1
                Dim R As Double = If(I Mod 2 = 0, radius, radius * 0.4)
                Dim Angle As Double = -Math.PI / 2 + I * Math.PI / points
                Corners(I) = New PointF(CSng(centre.X + R * Math.Cos(Angle)), CSng(centre.Y + R * Math.Sin(Angle)))
            Next
            Return Corners
        End Function

    End Class

    ''' <summary>Printing of a chart.</summary>
    Public Class PrintingManager

        Private ReadOnly Chart As Chart

        Friend Sub New(ByVal chart As Chart)
            Me.Chart = chart
        End Sub

        ''' <summary>Draws the chart into the given rectangle of a page (or any surface).</summary>
        Public Sub PrintPaint(ByVal graphics As Graphics, ByVal position As Rectangle)
            Chart.PaintChart(graphics, position)
        End Sub

    End Class

End Namespace
