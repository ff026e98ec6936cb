' Stand-in for the DevExpress.XtraCharts model: series, points, views, diagrams, axes, ranges, titles, legend, annotations.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraCharts

    ''' <summary>
    ''' Only six view types are defined in this stub, while DevExpress's ViewType has many more,
    ''' such as Pie and StackedBar.
    ''' </summary>
    Public Enum ViewType
        Bar
        Point
        Line
        SwiftPlot
        Area
        Spline
    End Enum

    Public Enum DashStyle
        Empty
        Solid
        Dash
        Dot
        DashDot
        DashDotDot
    End Enum

    Public Enum FillMode
        Empty
        Solid
        Gradient
        Hatch
    End Enum

    Public Enum MarkerKind
        Square
        Diamond
        Triangle
        InvertedTriangle
        Circle
        Plus
        Cross
        Star
        Pentagon
        Hexagon
    End Enum

    Public Enum LegendAlignmentHorizontal
        LeftOutside
        Left
        Center
        Right
        RightOutside
    End Enum

    Public Enum LegendAlignmentVertical
        TopOutside
        Top
        Center
        Bottom
        BottomOutside
    End Enum

    Public Enum LegendDirection
        TopToBottom
        BottomToTop
        LeftToRight
        RightToLeft
    End Enum

    Public Enum ResolveOverlappingMode
        None
        [Default]
        HideOverlapped
        JustifyAroundPoint
        JustifyAllAroundPoint
    End Enum

    Public Enum ShapeKind
        Rectangle
        RoundedRectangle
        Ellipse
    End Enum

    Public Enum AnnotationConnectorStyle
        None
        Line
        Arrow
        Tail
        NotchedArrow
    End Enum

    Public Enum CrosshairLabelMode
        [Default]
        ShowCommonForAllSeries
        ShowForEachSeries
        ShowForNearestSeries
    End Enum

    Public Enum ChartHitTest
        None
        Chart
        ChartTitle
        AxisTitle
        Axis
        Diagram
        NonDefaultPane
        Legend
        Series
        SeriesPoint
        Annotation
        ConstantLine
    End Enum

    Public Class ChartElement
        Public Property Tag As Object
    End Class

    Public Class ChartElementNamed
        Inherits ChartElement
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public Property Name As String = ""
    End Class

    Public Class LineStyle
        Public Property DashStyle As DashStyle = DashStyle.Solid
        Public Property Thickness As Integer = 1

        Friend Function MakePen(c As Color) As Pen
            Dim p As New Pen(c, Math.Max(1, Thickness))
            Select Case DashStyle
                Case DashStyle.Dash : p.DashStyle = Drawing2D.DashStyle.Dash
                Case DashStyle.Dot : p.DashStyle = Drawing2D.DashStyle.Dot
                Case DashStyle.DashDot : p.DashStyle = Drawing2D.DashStyle.DashDot
                Case DashStyle.DashDotDot : p.DashStyle = Drawing2D.DashStyle.DashDotDot
            End Select
            Return p
        End Function
    End Class

    Public Class FillStyle
        Public Property FillMode As FillMode = FillMode.Solid
    End Class

    Public Class MarkerOptions
        Public Property Kind As MarkerKind = MarkerKind.Circle
        Public Property Size As Integer = 8
        Public Property Color As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public ReadOnly Property FillStyle As New FillStyle
    End Class

    Public Class CustomBorder
        Public Property Color As Color = Color.Black
        Public Property Thickness As Integer = 1
        Public Property Visibility As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class RectanglePadding
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
        Public Property All As Integer
            Get
                Return If(Left = Top AndAlso Top = Right AndAlso Right = Bottom, Left, -1)
            End Get
            Set(value As Integer)
                Left = value : Top = value : Right = value : Bottom = value
            End Set
        End Property
    End Class

    ' ---- Views ----

    Public MustInherit Class SeriesViewBase
        Inherits ChartElement
        Implements ISupportInitialize
        Public Property Color As Color = Color.Empty
        Public Property Antialiasing As Boolean
        Friend MustOverride ReadOnly Property Kind As ViewType
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public MustInherit Class XYDiagramSeriesViewBase
        Inherits SeriesViewBase
        Public Property AxisX As Axis2D
        Public Property AxisY As Axis2D
        Public Property Pane As XYDiagramPaneBase
    End Class

    Public Class PointSeriesView
        Inherits XYDiagramSeriesViewBase
        Public ReadOnly Property PointMarkerOptions As New MarkerOptions
        Friend Overrides ReadOnly Property Kind As ViewType
            Get
                Return ViewType.Point
            End Get
        End Property
    End Class

    Public Class LineSeriesView
        Inherits PointSeriesView
        Public ReadOnly Property LineStyle As New LineStyle
        Public ReadOnly Property LineMarkerOptions As MarkerOptions
            Get
                Return PointMarkerOptions
            End Get
        End Property
        Public Property MarkerVisibility As DefaultBoolean = DefaultBoolean.Default
        Friend Overrides ReadOnly Property Kind As ViewType
            Get
                Return ViewType.Line
            End Get
        End Property
    End Class

    Public Class SwiftPlotSeriesView
        Inherits XYDiagramSeriesViewBase
        Public ReadOnly Property LineStyle As New LineStyle
        Friend Overrides ReadOnly Property Kind As ViewType
            Get
                Return ViewType.SwiftPlot
            End Get
        End Property
    End Class

    ' ---- Series and points ----

    Public Class SeriesPoint
        Inherits ChartElement
        Private mValues As Double() = {0.0}

        Public Sub New()
        End Sub

        Public Sub New(argument As Object)
            Me.Argument = argument
            ' A point made with only its argument is empty (a missing point): it is not drawn.
            IsEmpty = True
        End Sub

        Public Sub New(argument As Object, ParamArray values As Double())
            Me.Argument = argument
            If values IsNot Nothing AndAlso values.Length > 0 Then mValues = values
        End Sub

        Public Property Argument As Object

        Public ReadOnly Property NumericalArgument As Double
            Get
                If Argument Is Nothing Then Return 0
                Dim d As Double
                If TypeOf Argument Is DateTime Then Return CDate(Argument).ToOADate()
                If Double.TryParse(Argument.ToString(), d) Then Return d
                Return 0
            End Get
        End Property

        Public Property Values As Double()
            Get
                Return mValues
            End Get
            Set(value As Double())
                mValues = If(value, New Double() {0.0})
            End Set
        End Property

        Public Property IsEmpty As Boolean
        Public ReadOnly Property Annotations As New AnnotationCollection
    End Class

    Public Class SeriesPointCollection
        Inherits List(Of SeriesPoint)
        Friend Owner As Series
        Public Shadows Sub Add(point As SeriesPoint)
            MyBase.Add(point)
            If Owner IsNot Nothing Then Owner.Changed()
        End Sub
        Public Shadows Sub AddRange(points As SeriesPoint())
            MyBase.AddRange(points)
            If Owner IsNot Nothing Then Owner.Changed()
        End Sub
        Public Shadows Sub Clear()
            MyBase.Clear()
            If Owner IsNot Nothing Then Owner.Changed()
        End Sub
        Public Function AddPoint(argument As Double, value As Double) As Integer
            Add(New SeriesPoint(argument, value))
            Return Count - 1
        End Function
    End Class

    Public Class SeriesLabelBase
        Public Property ResolveOverlappingMode As ResolveOverlappingMode
        Public Property ResolveOverlappingMinIndent As Integer
    End Class

    Public Class SeriesBase
        Inherits ChartElementNamed
        Implements ISupportInitialize
        Private mView As SeriesViewBase
        Friend Chart As ChartControl

        Public Property View As SeriesViewBase
            Get
                Return mView
            End Get
            Set(value As SeriesViewBase)
                mView = value
                Changed()
            End Set
        End Property

        Public Property ArgumentDataMember As String = ""
        Public Property DataSource As Object
        Public Property LabelsVisibility As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowInLegend As Boolean = True
        Public Property CrosshairEnabled As DefaultBoolean = DefaultBoolean.Default
        Public ReadOnly Property Label As New SeriesLabelBase

        Public Sub ChangeView(viewType As ViewType)
            Select Case viewType
                Case ViewType.SwiftPlot : View = New SwiftPlotSeriesView
                Case ViewType.Point : View = New PointSeriesView
                ' Bar, Area, Spline and Line all fall through to a LineSeriesView in this stub,
                ' unlike DevExpress, which gives each view type its own view class, so a Bar
                ' series there gets a bar view rather than a line view.
                Case Else : View = New LineSeriesView
            End Select
        End Sub

        Friend Sub Changed()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class Series
        Inherits SeriesBase
        Private mVisible As Boolean = True
        Private mLegendText As String = ""

        Public Sub New()
            Points.Owner = Me
            View = New LineSeriesView
        End Sub

        Public Sub New(name As String, viewType As ViewType)
            Me.New()
            Me.Name = name
            ChangeView(viewType)
        End Sub

        Public ReadOnly Property Points As New SeriesPointCollection
        Public Property CheckedInLegend As Boolean = True

        Public Property LegendText As String
            Get
                Return mLegendText
            End Get
            Set(value As String)
                mLegendText = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Changed()
            End Set
        End Property
    End Class

    Public Class SeriesCollection
        Inherits List(Of Series)
        Private ReadOnly mChart As ChartControl
        Friend Sub New(chart As ChartControl)
            mChart = chart
        End Sub
        Public Shadows Function Add(s As Series) As Integer
            s.Chart = mChart
            MyBase.Add(s)
            mChart.Invalidate()
            Return Count - 1
        End Function
        Public Shadows Sub AddRange(items As Series())
            For Each s In items
                Add(s)
            Next
        End Sub
        Public Shadows Sub Clear()
            MyBase.Clear()
            mChart.Invalidate()
        End Sub
        Public Shadows Sub Remove(s As Series)
            MyBase.Remove(s)
            mChart.Invalidate()
        End Sub
        Default Public Shadows ReadOnly Property Item(index As Integer) As Series
            Get
                Return MyBase.Item(index)
            End Get
        End Property
        Default Public Shadows ReadOnly Property Item(name As String) As Series
            Get
                Return Me.FirstOrDefault(Function(s) s.Name = name)
            End Get
        End Property
    End Class

    ' ---- Axes ----

    Public Class AxisTitle
        Inherits Title
        Public Sub New()
            Font = New Font("Tahoma", 10.0F)
        End Sub
    End Class

    Public Class AxisLabel
        Public Property Font As Font = New Font("Tahoma", 8.0F)
        Public Property TextColor As Color = Color.Empty
        Public Property Visible As Boolean = True
        Public Property TextPattern As String = ""
    End Class

    Public Class GridLines
        Public Property Visible As Boolean
        Public Property Color As Color = Color.Empty
        Public Property MinorVisible As Boolean
    End Class

    Public Class Tickmarks
        Public Property Visible As Boolean = True
        Public Property MinorVisible As Boolean = True
        Public Property CrossAxis As Boolean
        Public Property Length As Integer = 5
    End Class

    Public Class NumericScaleOptions
        Public Property GridSpacing As Double = 1
        Public Property AutoGrid As Boolean = True
    End Class

    ''' <summary>A range of an axis; Auto takes it from the data.</summary>
    Public Class VisualRange
        Inherits ChartElement
        Private mMin As Object
        Private mMax As Object
        Friend Axis As Axis2D

        Private mAuto As Boolean = True

        ''' <summary>True takes the range from the data, which the chart works out at once.</summary>
        Public Property Auto As Boolean
            Get
                Return mAuto
            End Get
            Set(value As Boolean)
                mAuto = value
                If value AndAlso Axis IsNot Nothing AndAlso Axis.Diagram IsNot Nothing AndAlso Axis.Diagram.Chart IsNot Nothing Then Axis.Diagram.Chart.ComputeRange(Axis)
            End Set
        End Property
        Public Property AutoSideMargins As Boolean = True
        Public Property AlwaysShowZeroLevel As Boolean

        ''' <summary>The margin beside the data; a change redraws the chart, as the range moves.</summary>
        Public Property SideMarginsValue As Double
            Get
                Return mSideMargins
            End Get
            Set(value As Double)
                If value = mSideMargins Then Return
                mSideMargins = value
                Changed()
            End Set
        End Property
        Private mSideMargins As Double

        ''' <summary>The set minimum, or (Auto) the one the chart took from its data.</summary>
        Public Property MinValue As Object
            Get
                If Auto Then Return CObj(MinValueInternal)
                Return If(mMin, CObj(MinValueInternal))
            End Get
            Set(value As Object)
                mMin = value
                Auto = False
                Changed()
            End Set
        End Property

        Public Property MaxValue As Object
            Get
                If Auto Then Return CObj(MaxValueInternal)
                Return If(mMax, CObj(MaxValueInternal))
            End Get
            Set(value As Object)
                mMax = value
                Auto = False
                Changed()
            End Set
        End Property

        Public Property MinValueInternal As Double
        Public Property MaxValueInternal As Double

        Public Property MinValueSerializable As String
            Get
                Return Convert.ToString(MinValue, Globalization.CultureInfo.InvariantCulture)
            End Get
            Set(value As String)
                MinValue = Double.Parse(value, Globalization.CultureInfo.InvariantCulture)
            End Set
        End Property

        Public Property MaxValueSerializable As String
            Get
                Return Convert.ToString(MaxValue, Globalization.CultureInfo.InvariantCulture)
            End Get
            Set(value As String)
                MaxValue = Double.Parse(value, Globalization.CultureInfo.InvariantCulture)
            End Set
        End Property

        Public Sub SetMinMaxValues(minValue As Object, maxValue As Object)
            mMin = minValue
            mMax = maxValue
            Auto = False
            Changed()
        End Sub

        Friend ReadOnly Property HasFixedMin As Boolean
            Get
                Return Not Auto AndAlso mMin IsNot Nothing
            End Get
        End Property

        Friend ReadOnly Property HasFixedMax As Boolean
            Get
                Return Not Auto AndAlso mMax IsNot Nothing
            End Get
        End Property

        Private Sub Changed()
            If Axis IsNot Nothing Then Axis.Changed()
        End Sub
    End Class

    Public Class WholeRange
        Inherits VisualRange
    End Class

    Public Class ConstantLine
        Inherits ChartElementNamed
        Public Sub New()
        End Sub
        Public Sub New(name As String, axisValue As Object)
            MyBase.New(name)
            Me.AxisValue = axisValue
        End Sub
        Public Property AxisValue As Object
        Public Property Color As Color = Color.Red
        Public Property LegendText As String = ""
        Public Property ShowBehind As Boolean
        Public Property ShowInLegend As Boolean = True
        Public Property Visible As Boolean = True
        Public ReadOnly Property LineStyle As New LineStyle
    End Class

    Public Class CustomAxisLabelItem
        Public Property Axis As Axis2D
        Public Property AxisValue As Object
        Public Property Text As String
        Public Property TextColor As Color = Color.Empty
    End Class

    Public Class AxisBase
        Inherits ChartElementNamed
        Friend Diagram As Diagram
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            MyBase.New(name)
        End Sub
    End Class

    Public Class Axis2D
        Inherits AxisBase
        Private ReadOnly mIsX As Boolean

        Public Sub New()
            Me.New("", False)
        End Sub

        Friend Sub New(name As String, isX As Boolean)
            MyBase.New(name)
            mIsX = isX
            WholeRange.Axis = Me
            VisualRange.Axis = Me
        End Sub

        Friend ReadOnly Property IsX As Boolean
            Get
                Return mIsX
            End Get
        End Property

        Public ReadOnly Property Title As New AxisTitle
        Public ReadOnly Property WholeRange As New WholeRange
        Public ReadOnly Property VisualRange As New VisualRange
        Public ReadOnly Property NumericScaleOptions As New NumericScaleOptions
        Public ReadOnly Property Tickmarks As New Tickmarks
        Public ReadOnly Property GridLines As New GridLines
        Public ReadOnly Property Label As New AxisLabel
        Public ReadOnly Property ConstantLines As New List(Of ConstantLine)
        Public Property MinorCount As Integer = 2
        Public Property Logarithmic As Boolean
        Public Property LogarithmicBase As Double = 10
        Public Property Visibility As DefaultBoolean = DefaultBoolean.Default
        Public Property VisibleInPanesSerializable As String = ""

        ''' <summary>The older name of VisualRange.</summary>
        Public ReadOnly Property Range As VisualRange
            Get
                Return VisualRange
            End Get
        End Property

        Friend Sub Changed()
            If Diagram IsNot Nothing AndAlso Diagram.Chart IsNot Nothing Then Diagram.Chart.Invalidate()
        End Sub
    End Class

    Public Class Axis
        Inherits Axis2D
        Friend Sub New(isX As Boolean)
            MyBase.New(If(isX, "Primary AxisX", "Primary AxisY"), isX)
        End Sub
    End Class

    Public Class AxisX
        Inherits Axis
        Friend Sub New()
            MyBase.New(True)
        End Sub
    End Class

    Public Class AxisY
        Inherits Axis
        Friend Sub New()
            MyBase.New(False)
        End Sub
    End Class

    Public Class SwiftPlotDiagramAxisYBase
        Inherits Axis2D
        Friend Sub New(name As String)
            MyBase.New(name, False)
        End Sub
    End Class

    Public Class SecondaryAxisX
        Inherits Axis2D
        Public Sub New(name As String)
            MyBase.New(name, True)
        End Sub
    End Class

    Public Class SecondaryAxisY
        Inherits Axis2D
        Public Sub New()
            Me.New("")
        End Sub
        Public Sub New(name As String)
            MyBase.New(name, False)
        End Sub
    End Class

    Public Class SwiftPlotDiagramSecondaryAxisY
        Inherits SwiftPlotDiagramAxisYBase
        Public Sub New(name As String)
            MyBase.New(name)
        End Sub
    End Class

    Public Class AxisCollection(Of T As Axis2D)
        Inherits List(Of T)
        Private ReadOnly mDiagram As Diagram
        Friend Sub New(diagram As Diagram)
            mDiagram = diagram
        End Sub
        Public Shadows Function Add(axis As T) As Integer
            axis.Diagram = mDiagram
            MyBase.Add(axis)
            If mDiagram.Chart IsNot Nothing Then mDiagram.Chart.Invalidate()
            Return Count - 1
        End Function
    End Class

    ' ---- Diagrams ----

    Public Class XYDiagramPaneBase
        Inherits ChartElementNamed
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            MyBase.New(name)
        End Sub
        Public Property BackColor As Color = Color.Empty
        Public ReadOnly Property FillStyle As New FillStyle
    End Class

    Public Class XYDiagramPane
        Inherits XYDiagramPaneBase
        Public Sub New(name As String)
            MyBase.New(name)
        End Sub
    End Class

    Public Class XYDiagramDefaultPane
        Inherits XYDiagramPaneBase
    End Class

    Public Class DiagramCoordinates
        Public Property NumericalArgument As Double
        Public Property NumericalValue As Double
        Public Property IsEmpty As Boolean = True
        Public Property AxisX As Axis2D
        Public Property AxisY As Axis2D
    End Class

    Public Class ControlCoordinates
        Public Property Point As Point
        Public Property Visibility As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public MustInherit Class Diagram
        Inherits ChartElement
        Implements ISupportInitialize
        Friend Chart As ChartControl
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A 2D diagram: primary and secondary axes over a plot rectangle that the chart sets when it paints.</summary>
    Public MustInherit Class XYDiagram2D
        Inherits Diagram

        Friend PlotRect As Rectangle

        Public Sub New()
            AxisX = New AxisX With {.Diagram = Me}
            AxisY = New AxisY With {.Diagram = Me}
            SecondaryAxesX = New AxisCollection(Of SecondaryAxisX)(Me)
            DefaultPane = New XYDiagramDefaultPane
            Panes = New List(Of XYDiagramPane)
        End Sub

        Public ReadOnly Property AxisX As Axis2D
        Public ReadOnly Property AxisY As Axis2D
        Public ReadOnly Property SecondaryAxesX As AxisCollection(Of SecondaryAxisX)
        Public ReadOnly Property DefaultPane As XYDiagramDefaultPane
        Public ReadOnly Property Panes As List(Of XYDiagramPane)
        Public Property EnableAxisXScrolling As Boolean
        Public Property EnableAxisXZooming As Boolean
        Public Property EnableAxisYScrolling As Boolean
        Public Property EnableAxisYZooming As Boolean

        Friend MustOverride ReadOnly Property SecondaryYAxes As IEnumerable(Of Axis2D)

        ''' <summary>The control point of a value pair on the primary axes.</summary>
        Public Function DiagramToPoint(argument As Double, value As Double) As ControlCoordinates
            Return DiagramToPoint(argument, value, AxisX, AxisY)
        End Function

        Public Function DiagramToPoint(argument As Double, value As Double, axisX As Axis2D, axisY As Axis2D) As ControlCoordinates
            Dim cc As New ControlCoordinates
            If Chart Is Nothing OrElse PlotRect.Width <= 0 OrElse PlotRect.Height <= 0 Then
                cc.Visibility = DefaultBoolean.False
                Return cc
            End If
            Dim x = Chart.ValueToPixel(axisX, argument, PlotRect)
            Dim y = Chart.ValueToPixel(axisY, value, PlotRect)
            cc.Point = New Point(CInt(Math.Round(x)), CInt(Math.Round(y)))
            cc.Visibility = If(New Rectangle(PlotRect.Location, PlotRect.Size + New Size(1, 1)).Contains(cc.Point), DefaultBoolean.True, DefaultBoolean.False)
            Return cc
        End Function

        ''' <summary>The value pair under a control point (IsEmpty outside the plot).</summary>
        Public Function PointToDiagram(p As Point) As DiagramCoordinates
            Dim dc As New DiagramCoordinates With {.AxisX = AxisX, .AxisY = AxisY}
            If Chart Is Nothing OrElse Not PlotRect.Contains(p) Then Return dc
            dc.NumericalArgument = Chart.PixelToValue(AxisX, p.X, PlotRect)
            dc.NumericalValue = Chart.PixelToValue(AxisY, p.Y, PlotRect)
            dc.IsEmpty = False
            Return dc
        End Function
    End Class

    Public Class XYDiagram
        Inherits XYDiagram2D
        Public Sub New()
            SecondaryAxesY = New AxisCollection(Of SecondaryAxisY)(Me)
        End Sub
        Public ReadOnly Property SecondaryAxesY As AxisCollection(Of SecondaryAxisY)
        Friend Overrides ReadOnly Property SecondaryYAxes As IEnumerable(Of Axis2D)
            Get
                Return SecondaryAxesY.Cast(Of Axis2D)()
            End Get
        End Property
    End Class

    Public Class SwiftPlotDiagram
        Inherits XYDiagram2D
        Public Sub New()
            SecondaryAxesY = New AxisCollection(Of SwiftPlotDiagramSecondaryAxisY)(Me)
        End Sub
        Public ReadOnly Property SecondaryAxesY As AxisCollection(Of SwiftPlotDiagramSecondaryAxisY)
        Friend Overrides ReadOnly Property SecondaryYAxes As IEnumerable(Of Axis2D)
            Get
                Return SecondaryAxesY.Cast(Of Axis2D)()
            End Get
        End Property
    End Class

    ' ---- Titles, legend, annotations ----

    Public Class Title
        Inherits ChartElement
        Public Property Text As String = ""
        Public Property Font As Font = New Font("Tahoma", 12.0F)
        Public Property TextColor As Color = Color.Empty
        Public Property Antialiasing As Boolean
        Public Property Visibility As DefaultBoolean = DefaultBoolean.Default
        Public Property Alignment As StringAlignment = StringAlignment.Center
    End Class

    Public Class ChartTitle
        Inherits Title
    End Class

    Public Class ChartTitleCollection
        Inherits List(Of ChartTitle)
        Public Shadows Function Add(t As ChartTitle) As Integer
            MyBase.Add(t)
            Return Count - 1
        End Function
    End Class

    Public Class Legend
        Inherits ChartElement
        Public Property AlignmentHorizontal As LegendAlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
        Public Property AlignmentVertical As LegendAlignmentVertical = LegendAlignmentVertical.Top
        Public Property Direction As LegendDirection
        Public Property Font As Font = New Font("Tahoma", 8.0F)
        Public Property TextColor As Color = Color.Empty
        Public Property Antialiasing As Boolean
        Public Property UseCheckBoxes As Boolean
        Public Property Visibility As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class AxisCoordinate
        Public Property Axis As Axis2D
        Public Property AxisValue As Object
    End Class

    Public MustInherit Class AnnotationAnchorPoint
    End Class

    Public Class ChartAnchorPoint
        Inherits AnnotationAnchorPoint
        Public Property X As Integer
        Public Property Y As Integer
    End Class

    Public Class PaneAnchorPoint
        Inherits AnnotationAnchorPoint
        Public Property Pane As XYDiagramPaneBase
        Public ReadOnly Property AxisXCoordinate As New AxisCoordinate
        Public ReadOnly Property AxisYCoordinate As New AxisCoordinate
    End Class

    Public MustInherit Class AnnotationShapePosition
    End Class

    Public Class RelativePosition
        Inherits AnnotationShapePosition
        Public Property Angle As Double = 45
        Public Property ConnectorLength As Double = 30
    End Class

    Public Class FreePosition
        Inherits AnnotationShapePosition
    End Class

    Public Class Annotation
        Inherits ChartElementNamed
        Public Property AnchorPoint As AnnotationAnchorPoint = New ChartAnchorPoint
        Public Property ShapePosition As AnnotationShapePosition = New RelativePosition
        Public Property ShapeKind As ShapeKind
        Public Property ConnectorStyle As AnnotationConnectorStyle = AnnotationConnectorStyle.Line
        Public Property BackColor As Color = Color.White
        Public Property AutoSize As Boolean = True
        Public Property Visible As Boolean = True
        Public Property RuntimeAnchoring As Boolean
        Public Property RuntimeMoving As Boolean
        Public Property RuntimeResizing As Boolean
        Public Property RuntimeRotation As Boolean
        Public ReadOnly Property Border As New CustomBorder
        Public ReadOnly Property Padding As New RectanglePadding
    End Class

    Public Class TextAnnotation
        Inherits Annotation
        Public Sub New()
        End Sub
        Public Sub New(name As String, text As String)
            MyBase.New()
            Me.Name = name
            Me.Text = text
        End Sub
        Public Property Text As String = ""
        Public Property TextColor As Color = Color.Black
        Public Property Font As Font = New Font("Tahoma", 8.0F)
        Public Property TextAlignment As StringAlignment = StringAlignment.Near

        Public Function Clone() As Object
            Dim c = CType(MemberwiseClone(), TextAnnotation)
            Dim pa = TryCast(AnchorPoint, PaneAnchorPoint)
            If pa IsNot Nothing Then
                Dim npa As New PaneAnchorPoint With {.Pane = pa.Pane}
                npa.AxisXCoordinate.Axis = pa.AxisXCoordinate.Axis
                npa.AxisXCoordinate.AxisValue = pa.AxisXCoordinate.AxisValue
                npa.AxisYCoordinate.Axis = pa.AxisYCoordinate.Axis
                npa.AxisYCoordinate.AxisValue = pa.AxisYCoordinate.AxisValue
                c.AnchorPoint = npa
            End If
            Return c
        End Function
    End Class

    Public Class AnnotationCollection
        Inherits List(Of Annotation)
        Friend Chart As ChartControl
        Public Shadows Function Add(a As Annotation) As Integer
            MyBase.Add(a)
            If Chart IsNot Nothing Then Chart.Invalidate()
            Return Count - 1
        End Function
        Public Shadows Sub Remove(a As Annotation)
            MyBase.Remove(a)
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
        Public Function AddTextAnnotation(name As String, text As String) As TextAnnotation
            Dim t As New TextAnnotation(name, text)
            Add(t)
            Return t
        End Function
        Default Public Shadows ReadOnly Property Item(index As Integer) As Annotation
            Get
                Return MyBase.Item(index)
            End Get
        End Property
        Default Public Shadows ReadOnly Property Item(name As String) As Annotation
            Get
                Return Me.FirstOrDefault(Function(a) a.Name = name)
            End Get
        End Property
    End Class

    Public Class PaletteEntry
        Public Sub New(color As Color, color2 As Color)
            Me.Color = color
            Me.Color2 = color2
        End Sub
        Public ReadOnly Property Color As Color
        Public ReadOnly Property Color2 As Color
    End Class

    Public Class Palette
        Inherits List(Of PaletteEntry)
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public ReadOnly Property Name As String
    End Class

    Public Class BorderOptions
        Public Property Color As Color = Color.Empty
        Public Property Visibility As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class CrosshairOptions
        Public Property CrosshairLabelMode As CrosshairLabelMode
        Public Property ShowArgumentLine As Boolean = True
    End Class

    ' ---- Hit test and event args ----

    Public Class ChartHitInfo
        Public Property HitTest As ChartHitTest
        Public Property HitObject As Object
        Public Property Series As Series
        Public Property SeriesPoint As SeriesPoint
        Public Property Annotation As Annotation
        Public Property Axis As Axis2D
        Public ReadOnly Property InDiagram As Boolean
            Get
                Return HitTest = ChartHitTest.Diagram OrElse HitTest = ChartHitTest.Series
            End Get
        End Property
        Public ReadOnly Property InSeries As Boolean
            Get
                Return HitTest = ChartHitTest.Series
            End Get
        End Property
    End Class

    Public Class HotTrackEventArgs
        Inherits EventArgs
        Public Sub New(obj As Object, hitInfo As ChartHitInfo)
            [Object] = obj
            Me.HitInfo = hitInfo
        End Sub
        Public ReadOnly Property [Object] As Object
        Public ReadOnly Property HitInfo As ChartHitInfo
        Public Property Cancel As Boolean
    End Class

    Public Class CustomDrawSeriesEventArgs
        Inherits EventArgs
        Public Sub New(series As Series)
            Me.Series = series
        End Sub
        Public ReadOnly Property Series As Series
        Public Property LegendTextColor As Color = Color.Empty
        Public Property LegendText As String
    End Class

    Public Class CustomDrawSeriesPointEventArgs
        Inherits CustomDrawSeriesEventArgs
        Public Sub New(series As Series, point As SeriesPoint, labelText As String)
            MyBase.New(series)
            SeriesPoint = point
            Me.LabelText = labelText
        End Sub
        Public ReadOnly Property SeriesPoint As SeriesPoint
        Public Property LabelText As String
    End Class

    Public Class CustomDrawAxisLabelEventArgs
        Inherits EventArgs
        Public Sub New(item As CustomAxisLabelItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As CustomAxisLabelItem
    End Class

    Public Class AxisRangeChangedEventArgs
        Inherits EventArgs
        Public Sub New(axis As Axis2D, minValue As Object, maxValue As Object)
            Me.Axis = axis
            Me.MinValue = minValue
            Me.MaxValue = maxValue
        End Sub
        Public ReadOnly Property Axis As Axis2D
        Public ReadOnly Property MinValue As Object
        Public ReadOnly Property MaxValue As Object
    End Class

    Public Class ChartZoomEventArgs
        Inherits EventArgs
        Public Sub New(axisX As Axis2D, axisY As Axis2D)
            Me.AxisX = axisX
            Me.AxisY = axisY
        End Sub
        Public ReadOnly Property AxisX As Axis2D
        Public ReadOnly Property AxisY As Axis2D
    End Class

    Public Class ChartScrollEventArgs
        Inherits ChartZoomEventArgs
        Public Sub New(axisX As Axis2D, axisY As Axis2D)
            MyBase.New(axisX, axisY)
        End Sub
    End Class

    Public Delegate Sub HotTrackEventHandler(sender As Object, e As HotTrackEventArgs)
    Public Delegate Sub CustomDrawSeriesEventHandler(sender As Object, e As CustomDrawSeriesEventArgs)
    Public Delegate Sub CustomDrawSeriesPointEventHandler(sender As Object, e As CustomDrawSeriesPointEventArgs)
    Public Delegate Sub CustomDrawAxisLabelEventHandler(sender As Object, e As CustomDrawAxisLabelEventArgs)
    Public Delegate Sub AxisRangeChangedEventHandler(sender As Object, e As AxisRangeChangedEventArgs)
    Public Delegate Sub ChartZoomEventHandler(sender As Object, e As ChartZoomEventArgs)
    Public Delegate Sub ChartScrollEventHandler(sender As Object, e As ChartScrollEventArgs)

End Namespace
