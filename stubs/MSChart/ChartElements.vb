' Stand-in for the framework's Chart control (System.Windows.Forms.DataVisualization.Charting), because Mono's has no implementation: chart areas, axes, series, points and titles.
Imports System.Collections.ObjectModel

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartDashStyle
        NotSet = 0
        Dash = 1
        DashDot = 2
        DashDotDot = 3
        Dot = 4
        Solid = 5
    End Enum

    Public Enum MarkerStyle
        None = 0
        Square = 1
        Circle = 2
        Diamond = 3
        Triangle = 4
        Cross = 5
        Star4 = 6
        Star5 = 7
        Star6 = 8
        Star10 = 9
    End Enum

    Public Enum SeriesChartType
        ''' <summary>
        ''' Only Line is defined here. The framework's enum also has Point, Column, Area, Pie and
        ''' many more, so code that names any other chart type fails to compile against this stub.
        ''' </summary>
        Line = 3
    End Enum

    Public Enum AxisEnabled
        Auto = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum AxisType
        Primary = 0
        Secondary = 1
    End Enum

    Public Enum IntervalAutoMode
        FixedCount = 0
        VariableCount = 1
    End Enum

    ''' <summary>An element of a chart with a name; a change to it redraws the chart that holds it.</summary>
    Public MustInherit Class ChartNamedElement

        Private mName As String = ""
        Friend Owner As Chart

        Public Property Name() As String
            Get
                Return mName
            End Get
            Set(ByVal value As String)
                mName = value
                Changed()
            End Set
        End Property

        Friend Overridable Sub SetOwner(ByVal chart As Chart)
            Owner = chart
        End Sub

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub

    End Class

    ''' <summary>Elements looked up by index or by name; a new element without a name gets the prefix and its number.</summary>
    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Private ReadOnly Chart As Chart
        Private ReadOnly Prefix As String

        Friend Sub New(ByVal chart As Chart, ByVal prefix As String)
            Me.Chart = chart
            Me.Prefix = prefix
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                Dim Index As Integer = IndexOf(name)
                If Index < 0 Then Throw New ArgumentException("No element named '" & name & "' in the collection.")
                Return Me.Items(Index)
            End Get
        End Property

        Public Overloads Function IndexOf(ByVal name As String) As Integer
            For I As Integer = 0 To Me.Count - 1
                If Me.Items(I).Name = name Then Return I
            Next
            Return -1
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            If String.IsNullOrEmpty(item.Name) Then
                Dim Number As Integer = Me.Count + 1
                Do While IndexOf(Prefix & Number) >= 0
                    Number += 1
                Loop
                item.Name = Prefix & Number
            End If
            ' Unlike the framework's collection, which throws an ArgumentException when an
            ' element's name is already taken, this stub inserts a duplicate name unchecked, and
            ' IndexOf and the name indexer then find only the first element with it.
            MyBase.InsertItem(index, item)
            item.SetOwner(Chart)
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
            Me.Items(index).SetOwner(Nothing)
            MyBase.SetItem(index, item)
            item.SetOwner(Chart)
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me.Items(index).SetOwner(Nothing)
            MyBase.RemoveItem(index)
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each Element As T In Me.Items
                Element.SetOwner(Nothing)
            Next
            MyBase.ClearItems()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub

    End Class

    Public Class ChartAreaCollection
        Inherits ChartNamedElementCollection(Of ChartArea)

        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart, "ChartArea")
        End Sub

        Public Overloads Function Add(ByVal name As String) As ChartArea
            Dim Area As New ChartArea(name)
            Add(Area)
            Return Area
        End Function

    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)

        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart, "Series")
        End Sub

        Public Overloads Function Add(ByVal name As String) As Series
            Dim NewSeries As New Series(name)
            Add(NewSeries)
            Return NewSeries
        End Function

    End Class

    Public Class TitleCollection
        Inherits ChartNamedElementCollection(Of Title)

        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart, "Title")
        End Sub

        Public Overloads Function Add(ByVal text As String) As Title
            Dim NewTitle As New Title(text)
            Add(NewTitle)
            Return NewTitle
        End Function

    End Class

    ''' <summary>A plot rectangle with its X axis, primary Y axis (left) and secondary Y axis (right).</summary>
    Public Class ChartArea
        Inherits ChartNamedElement

        Private mAlignWithChartArea As String = ""

        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis
        ''' <summary>
        ''' There are three axes here. The framework's ChartArea also has AxisX2, the secondary X
        ''' axis along the top, which this stub lacks.
        ''' </summary>
        Public ReadOnly Property AxisY2 As Axis

        Public Sub New()
            AxisX = New Axis(Me, AxisName.X)
            AxisY = New Axis(Me, AxisName.Y)
            AxisY2 = New Axis(Me, AxisName.Y2)
        End Sub

        Public Sub New(ByVal name As String)
            Me.New()
            Me.Name = name
        End Sub

        ''' <summary>Name of the area whose plot rectangle this one lines up with, left and right.</summary>
        Public Property AlignWithChartArea() As String
            Get
                Return mAlignWithChartArea
            End Get
            Set(ByVal value As String)
                mAlignWithChartArea = If(value, "")
                Changed()
            End Set
        End Property

    End Class

    Friend Enum AxisName
        X
        Y
        Y2
    End Enum

    ''' <summary>
    ''' An axis scale. Minimum and Maximum are NaN and Interval 0 until set: the chart then works
    ''' them out from the data when it draws.
    ''' </summary>
    Public Class Axis

        Friend ReadOnly Area As ChartArea
        Friend ReadOnly Kind As AxisName

        Private mTitle As String = ""
        Private mTitleFont As Font = New Font("Microsoft Sans Serif", 8.0!)
        Private mTitleForeColor As Color = Color.Black
        Private mMinimum As Double = Double.NaN
        Private mMaximum As Double = Double.NaN
        Private mInterval As Double = 0
        Private mIsStartedFromZero As Boolean = True
        Private mEnabled As AxisEnabled = AxisEnabled.Auto
        ''' <summary>
        ''' Stored and reported back, but ResolveScale never reads it, so VariableCount changes
        ''' nothing here. The framework's chart lets it vary the number of intervals with the axis
        ''' size.
        ''' </summary>
        Private mIntervalAutoMode As IntervalAutoMode = IntervalAutoMode.FixedCount

        ' The scale used by the last drawing
        Friend DrawMinimum As Double
        Friend DrawMaximum As Double
        Friend DrawInterval As Double

        Public ReadOnly Property LabelStyle As LabelStyle

        Public Sub New()
            LabelStyle = New LabelStyle(Me)
        End Sub

        Friend Sub New(ByVal area As ChartArea, ByVal kind As AxisName)
            Me.New()
            Me.Area = area
            Me.Kind = kind
        End Sub

        Friend Sub Changed()
            If Area IsNot Nothing Then Area.Changed()
        End Sub

        Public Property Title() As String
            Get
                Return mTitle
            End Get
            Set(ByVal value As String)
                mTitle = If(value, "")
                Changed()
            End Set
        End Property

        Public Property TitleFont() As Font
            Get
                Return mTitleFont
            End Get
            Set(ByVal value As Font)
                mTitleFont = value
                Changed()
            End Set
        End Property

        Public Property TitleForeColor() As Color
            Get
                Return mTitleForeColor
            End Get
            Set(ByVal value As Color)
                mTitleForeColor = value
                Changed()
            End Set
        End Property

        Public Property Minimum() As Double
            Get
                Return mMinimum
            End Get
            Set(ByVal value As Double)
                mMinimum = value
                Changed()
            End Set
        End Property

        Public Property Maximum() As Double
            Get
                Return mMaximum
            End Get
            Set(ByVal value As Double)
                mMaximum = value
                Changed()
            End Set
        End Property

        ''' <summary>Distance between grid lines and labels; 0 (or NaN) lets the chart choose.</summary>
        Public Property Interval() As Double
            Get
                Return mInterval
            End Get
            Set(ByVal value As Double)
                mInterval = value
                Changed()
            End Set
        End Property

        ''' <summary>When the chart chooses the scale, it takes in zero.</summary>
        Public Property IsStartedFromZero() As Boolean
            Get
                Return mIsStartedFromZero
            End Get
            Set(ByVal value As Boolean)
                mIsStartedFromZero = value
                Changed()
            End Set
        End Property

        Public Property Enabled() As AxisEnabled
            Get
                Return mEnabled
            End Get
            Set(ByVal value As AxisEnabled)
                mEnabled = value
                Changed()
            End Set
        End Property

        Public Property IntervalAutoMode() As IntervalAutoMode
            Get
                Return mIntervalAutoMode
            End Get
            Set(ByVal value As IntervalAutoMode)
                mIntervalAutoMode = value
                Changed()
            End Set
        End Property

        ''' <summary>
        ''' Works out the scale to draw with from the set values and, where unset, from the data
        ''' range (dataMinimum and dataMaximum are NaN when there are no data).
        ''' </summary>
        Friend Sub ResolveScale(ByVal dataMinimum As Double, ByVal dataMaximum As Double)
            ' Whatever IntervalAutoMode says, an unset interval here comes from a span divided by
            ' five and rounded up by NiceInterval. For a data range of 3 to 47 with
            ' IsStartedFromZero, the span is 0 to 47, so the step becomes NiceInterval(9.4) = 10
            ' and the scale 0 to 50. The framework's own automatic scale can give other limits and
            ' steps for the same data.
            Dim Low As Double = dataMinimum
            Dim High As Double = dataMaximum
            If Double.IsNaN(Low) OrElse Double.IsNaN(High) Then
                Low = 0 : High = 1
            End If
            If Not Double.IsNaN(mMinimum) Then Low = mMinimum
            If Not Double.IsNaN(mMaximum) Then High = mMaximum
            If mIsStartedFromZero Then
                If Double.IsNaN(mMinimum) AndAlso Low > 0 Then Low = 0
                If Double.IsNaN(mMaximum) AndAlso High < 0 Then High = 0
            End If
            If High < Low Then
                Dim Swap As Double = Low : Low = High : High = Swap
            End If
            If High = Low Then
                If Double.IsNaN(mMinimum) Then Low -= 1
                If Double.IsNaN(mMaximum) Then High += 1
                If High = Low Then High = Low + 1
            End If

            Dim NiceStep As Double = NiceInterval((High - Low) / 5)
            If Double.IsNaN(mMinimum) Then Low = Math.Floor(Low / NiceStep + 0.000000001) * NiceStep
            If Double.IsNaN(mMaximum) Then High = Math.Ceiling(High / NiceStep - 0.000000001) * NiceStep

            Dim StepSize As Double = mInterval
            ' An interval too small for the span would mean thousands of grid lines.
            If Double.IsNaN(StepSize) OrElse Double.IsInfinity(StepSize) OrElse StepSize <= 0 _
                OrElse (High - Low) / StepSize > 500 Then
                StepSize = NiceInterval((High - Low) / 5)
            End If

            DrawMinimum = Low
            DrawMaximum = High
            DrawInterval = StepSize
        End Sub

        ''' <summary>The round number 1, 2 or 5 times a power of ten nearest above the given step.</summary>
        Private Shared Function NiceInterval(ByVal roughStep As Double) As Double
            If roughStep <= 0 OrElse Double.IsNaN(roughStep) OrElse Double.IsInfinity(roughStep) Then Return 1
            Dim Power As Double = Math.Pow(10, Math.Floor(Math.Log10(roughStep)))
            Dim Fraction As Double = roughStep / Power
            If Fraction <= 1 Then
                Return Power
            ElseIf Fraction <= 2 Then
                Return 2 * Power
            ElseIf Fraction <= 5 Then
                Return 5 * Power
            Else
                Return 10 * Power
            End If
        End Function

        ''' <summary>The values at which grid lines and labels go: the minimum and each interval on.</summary>
        Friend Function GridValues() As List(Of Double)
            Dim Values As New List(Of Double)
            Dim Tolerance As Double = DrawInterval * 0.000001
            Dim Count As Integer = CInt(Math.Floor((DrawMaximum - DrawMinimum) / DrawInterval + 0.000001))
            For I As Integer = 0 To Count
                Dim Value As Double = DrawMinimum + I * DrawInterval
                If Value > DrawMaximum + Tolerance Then Exit For
                Values.Add(Value)
            Next
            Return Values
        End Function

        Friend Function FormatLabel(ByVal value As Double) As String
            If Math.Abs(value) < Math.Abs(DrawInterval) * 0.000000001 Then value = 0
            If LabelStyle.Format <> "" Then Return value.ToString(LabelStyle.Format)
            ' Twelve significant digits drop the binary noise of summed intervals, e.g. 0.30000000000000004.
            Return Double.Parse(value.ToString("G12")).ToString()
        End Function

    End Class

    Public Class LabelStyle

        Private ReadOnly Axis As Axis
        Private mEnabled As Boolean = True
        Private mIsEndLabelVisible As Boolean = True
        Private mFormat As String = ""
        Private mFont As Font = New Font("Microsoft Sans Serif", 8.0!)

        Friend Sub New(ByVal axis As Axis)
            Me.Axis = axis
        End Sub

        Public Property Enabled() As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value
                Axis.Changed()
            End Set
        End Property

        ''' <summary>Whether the labels at the two ends of the axis are shown.</summary>
        Public Property IsEndLabelVisible() As Boolean
            Get
                Return mIsEndLabelVisible
            End Get
            Set(ByVal value As Boolean)
                mIsEndLabelVisible = value
                Axis.Changed()
            End Set
        End Property

        ''' <summary>A .NET number format for the labels, e.g. "0.00"; empty for the general format.</summary>
        Public Property Format() As String
            Get
                Return mFormat
            End Get
            Set(ByVal value As String)
                mFormat = If(value, "")
                Axis.Changed()
            End Set
        End Property

        ''' <summary>
        ''' Read-only and not public here, unlike the framework's LabelStyle.Font, which callers can
        ''' set. Labels therefore always use the fixed 8-point font from the field above.
        ''' </summary>
        Friend ReadOnly Property Font() As Font
            Get
                Return mFont
            End Get
        End Property

    End Class

    ''' <summary>A line of points drawn in a chart area against its X axis and one of its Y axes.</summary>
    Public Class Series
        Inherits ChartNamedElement

        Private mChartArea As String = ""
        ''' <summary>
        ''' Defaults to Line here. In the framework a new Series defaults to Column, and since only
        ''' Line exists in this stub's SeriesChartType, that default can't be kept.
        ''' </summary>
        Private mChartType As SeriesChartType = SeriesChartType.Line
        Private mYAxisType As AxisType = AxisType.Primary
        Private mColor As Color = Color.Empty
        Private mMarkerColor As Color = Color.Empty
        Private mMarkerSize As Integer = 5
        Private mMarkerStyle As MarkerStyle = MarkerStyle.None

        Public ReadOnly Property Points As DataPointCollection

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Sub New(ByVal name As String)
            Me.New()
            Me.Name = name
        End Sub

        ''' <summary>Name of the chart area the series is drawn in; empty or unknown means the first area.</summary>
        Public Property ChartArea() As String
            Get
                Return mChartArea
            End Get
            Set(ByVal value As String)
                mChartArea = If(value, "")
                Changed()
            End Set
        End Property

        Public Property ChartType() As SeriesChartType
            Get
                Return mChartType
            End Get
            Set(ByVal value As SeriesChartType)
                mChartType = value
                Changed()
            End Set
        End Property

        Public Property YAxisType() As AxisType
            Get
                Return mYAxisType
            End Get
            Set(ByVal value As AxisType)
                mYAxisType = value
                Changed()
            End Set
        End Property

        ''' <summary>Line colour; Empty draws in the chart's colour for the series' place.</summary>
        Public Property Color() As Color
            Get
                Return mColor
            End Get
            Set(ByVal value As Color)
                mColor = value
                Changed()
            End Set
        End Property

        ''' <summary>Marker colour; Empty takes the line colour.</summary>
        Public Property MarkerColor() As Color
            Get
                Return mMarkerColor
            End Get
            Set(ByVal value As Color)
                mMarkerColor = value
                Changed()
            End Set
        End Property

        Public Property MarkerSize() As Integer
            Get
                Return mMarkerSize
            End Get
            Set(ByVal value As Integer)
                mMarkerSize = value
                Changed()
            End Set
        End Property

        Public Property MarkerStyle() As MarkerStyle
            Get
                Return mMarkerStyle
            End Get
            Set(ByVal value As MarkerStyle)
                mMarkerStyle = value
                Changed()
            End Set
        End Property

    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly Series As Series

        Friend Sub New(ByVal series As Series)
            Me.Series = series
        End Sub

        ''' <summary>Adds a point at (x, y) and returns its index.</summary>
        Public Function AddXY(ByVal xValue As Double, ByVal yValue As Double) As Integer
            Add(New DataPoint(xValue, yValue))
            Return Me.Count - 1
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.InsertItem(index, item)
            Series.Changed()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.SetItem(index, item)
            Series.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            Series.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Series.Changed()
        End Sub

    End Class

    Public Class DataPoint

        Public Property XValue As Double
        Public Property YValues As Double() = {0.0}
        ''' <summary>Colour of this point's marker; Empty takes the series' marker colour.</summary>
        Public Property Color As Color = Color.Empty

        Public Sub New()
        End Sub

        Public Sub New(ByVal xValue As Double, ByVal yValue As Double)
            Me.XValue = xValue
            Me.YValues = {yValue}
        End Sub

    End Class

    ''' <summary>A line of text drawn centred above the chart areas.</summary>
    Public Class Title
        Inherits ChartNamedElement

        Private mText As String = ""
        Private mFont As Font = New Font("Microsoft Sans Serif", 8.0!)
        Private mForeColor As Color = Color.Black

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            mText = If(text, "")
        End Sub

        Public Property Text() As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Font() As Font
            Get
                Return mFont
            End Get
            Set(ByVal value As Font)
                mFont = value
                Changed()
            End Set
        End Property

        ''' <summary>
        ''' Read-only and not public here, unlike the framework's Title.ForeColor, which callers can
        ''' set. Titles therefore always draw in the black set in the field above.
        ''' </summary>
        Friend ReadOnly Property ForeColor() As Color
            Get
                Return mForeColor
            End Get
        End Property

    End Class

    ''' <summary>A key to the series; callers make one but add none to a chart, so nothing draws it.</summary>
    Public Class Legend

        ''' <summary>
        ''' The body is empty and the class has no members. The framework's Legend has Name,
        ''' Docking, Font, Enabled and many other properties, and any of these set on a Legend fails
        ''' to compile against this stub.
        ''' </summary>
        Public Sub New()
        End Sub

    End Class

End Namespace
