' Captures how a chart graph looks, puts that look back on a graph, and carries it as one line of
' text. SetProperties(GraphForm) reads the main graph through ReadGraph, then builds one child
' format per further graph from GetGraphs. ApplyProperties writes one format back onto one graph:
' titles, fonts, axes, series looks matched by position and annotations. BuildProperties and
' SetProperties(String) turn the format into text and back using the CGraphSet pack helpers,
' recursing into FormatChildList. The reader looks values up by key in a dictionary and falls back
' to the same defaults the properties start with.
Option Strict Off
Option Explicit On


''' <summary>
''' The look of a graph, kept with a graph list item so that the graph is drawn the same way when
''' it is loaded again: header and axis titles (and the ones the user typed over the generated
''' text), axis ranges and auto-scale choices, legend, colours, the series' colours and line
''' widths, and the annotations. A graph with child graphs keeps one format per child in
''' FormatChildList. SetProperties(GraphForm) takes the format from a graph, ApplyProperties puts
''' it back, GetProperties and SetProperties(String) carry it as one line of text.
''' </summary>
Friend Class CGraphSetFormat

    ''' <summary>
    ''' An annotation of the graph: its text, where it points and how it is drawn. New(String)
    ''' starts one with the default style; New(TextAnnotation) copies a chart annotation.
    ''' </summary>
    Friend Class Annotation
        ''' <summary>
        ''' AnnotationsAdd uses the name to replace an annotation already on the chart; an empty
        ''' name means the annotation is always added as a new one.
        ''' </summary>
        Public Property Name As String = ""
        Public Property Text As String = ""
        ''' <summary>
        ''' These starting values match the fallbacks in FromProperties, so a missing field reads
        ''' back as a fresh New(String) annotation.
        ''' </summary>
        Public Property ShapeKind As DevExpress.XtraCharts.ShapeKind = DevExpress.XtraCharts.ShapeKind.Rectangle
        Public Property ConnectorStyle As DevExpress.XtraCharts.AnnotationConnectorStyle = DevExpress.XtraCharts.AnnotationConnectorStyle.Line
        Public Property BackColor As Color = Color.White
        Public Property TextColor As Color = Color.Black
        Public Property BorderColor As Color = Color.Black
        Public Property BorderThickness As Integer = 1
        Public Property FontName As String = "Tahoma"
        Public Property FontSize As Single = 8
        ''' <summary>Point of the chart the annotation points at (X and Y axis values).</summary>
        Public Property AnchorX As Double
        Public Property AnchorY As Double
        Public Property HasAnchor As Boolean
        Public Property Angle As Double = 45
        Public Property ConnectorLength As Double = 30

        ''' <summary>
        ''' Starts an annotation with the default style and no anchor; a Nothing text becomes "".
        ''' </summary>
        Public Sub New(ByVal Text As String)
            Me.Text = If(Text, "")
        End Sub

        ''' <summary>
        ''' Copies only what GetProperties can carry, so a chart annotation survives a round trip
        ''' through text.
        ''' </summary>
        Public Sub New(ByVal ta As DevExpress.XtraCharts.TextAnnotation)
            ' A Nothing annotation leaves every property at its default, with Text "".
            If ta Is Nothing Then Exit Sub
            Name = If(ta.Name, "")
            Text = If(ta.Text, "")
            ShapeKind = ta.ShapeKind
            ConnectorStyle = ta.ConnectorStyle
            BackColor = ta.BackColor
            TextColor = ta.TextColor
            BorderColor = ta.Border.Color
            BorderThickness = ta.Border.Thickness
            If ta.Font IsNot Nothing Then
                FontName = ta.Font.Name
                FontSize = ta.Font.Size
            End If
            ' The anchor is kept only for an annotation pinned to axis values. Any other anchor
            ' kind, or a missing axis value, leaves HasAnchor False, and ToTextAnnotation then
            ' sets no anchor point.
            Dim pa As DevExpress.XtraCharts.PaneAnchorPoint = TryCast(ta.AnchorPoint, DevExpress.XtraCharts.PaneAnchorPoint)
            If pa IsNot Nothing AndAlso pa.AxisXCoordinate.AxisValue IsNot Nothing AndAlso pa.AxisYCoordinate.AxisValue IsNot Nothing Then
                AnchorX = CDbl(pa.AxisXCoordinate.AxisValue)
                AnchorY = CDbl(pa.AxisYCoordinate.AxisValue)
                HasAnchor = True
            End If
            ' Any other shape position leaves the defaults of 45 and 30.
            Dim rp As DevExpress.XtraCharts.RelativePosition = TryCast(ta.ShapePosition, DevExpress.XtraCharts.RelativePosition)
            If rp IsNot Nothing Then
                Angle = rp.Angle
                ConnectorLength = rp.ConnectorLength
            End If
        End Sub

        ''' <summary>A chart annotation drawn as this one, pointing at the graph's axes.</summary>
        Public Function ToTextAnnotation(ByVal gf As GraphForm) As DevExpress.XtraCharts.TextAnnotation
            ' Builds a new chart annotation on each call, so the caller owns it and may add it to
            ' a repository.
            Dim ta As New DevExpress.XtraCharts.TextAnnotation(Name, Text)
            ta.ShapeKind = ShapeKind
            ta.ConnectorStyle = ConnectorStyle
            ta.BackColor = BackColor
            ta.TextColor = TextColor
            ta.Border.Color = BorderColor
            ta.Border.Thickness = BorderThickness
            ' A new Font is made from the stored name and size, because only those two values are
            ' kept.
            ta.Font = New Font(FontName, FontSize)
            ' The anchor is tied to this graph's X and Y axes, so the same values land on the same
            ' data point of whichever graph is passed in.
            If HasAnchor Then
                Dim pa As New DevExpress.XtraCharts.PaneAnchorPoint
                pa.AxisXCoordinate.Axis = gf.GraphAxisX
                pa.AxisXCoordinate.AxisValue = AnchorX
                pa.AxisYCoordinate.Axis = gf.GraphAxisY
                pa.AxisYCoordinate.AxisValue = AnchorY
                ta.AnchorPoint = pa
            End If
            ' The shape position is always set relative to the anchor, using the stored or default
            ' angle and connector length.
            Dim rp As New DevExpress.XtraCharts.RelativePosition
            rp.Angle = Angle
            rp.ConnectorLength = ConnectorLength
            ta.ShapePosition = rp
            Return ta
        End Function

        ''' <summary>
        ''' Packs each property as a named field and joins them with "|". Enums go in as integers
        ''' and colours as ARGB integers.
        ''' </summary>
        Public Function GetProperties() As String
            Dim f As New List(Of String)
            f.Add(CGraphSet.PackField("Name", Name))
            f.Add(CGraphSet.PackField("Text", Text))
            f.Add(CGraphSet.PackField("ShapeKind", CInt(ShapeKind)))
            f.Add(CGraphSet.PackField("ConnectorStyle", CInt(ConnectorStyle)))
            f.Add(CGraphSet.PackField("BackColor", BackColor.ToArgb))
            f.Add(CGraphSet.PackField("TextColor", TextColor.ToArgb))
            f.Add(CGraphSet.PackField("BorderColor", BorderColor.ToArgb))
            f.Add(CGraphSet.PackField("BorderThickness", BorderThickness))
            f.Add(CGraphSet.PackField("FontName", FontName))
            f.Add(CGraphSet.PackField("FontSize", FontSize))
            f.Add(CGraphSet.PackField("HasAnchor", HasAnchor))
            f.Add(CGraphSet.PackField("AnchorX", AnchorX))
            f.Add(CGraphSet.PackField("AnchorY", AnchorY))
            f.Add(CGraphSet.PackField("Angle", Angle))
            f.Add(CGraphSet.PackField("ConnectorLength", ConnectorLength))
            ' The same "|" separator is used by the outer format; the outer text nests these
            ' strings through CGraphSet.PackList.
            Return String.Join("|", f)
        End Function

        ''' <summary>
        ''' Reads a GetProperties string back into an annotation. Each missing field takes the same
        ''' default as the property initializer.
        ''' </summary>
        Public Shared Function FromProperties(ByVal s As String) As Annotation
            Dim d As Dictionary(Of String, String) = CGraphSet.UnpackFields(s)
            Dim a As New Annotation(CGraphSet.GetStr(d, "Text"))
            a.Name = CGraphSet.GetStr(d, "Name")
            ' The Integer from GetInt is turned back into the enum by the implicit conversion that
            ' Option Strict Off allows.
            a.ShapeKind = CGraphSet.GetInt(d, "ShapeKind", CInt(DevExpress.XtraCharts.ShapeKind.Rectangle))
            a.ConnectorStyle = CGraphSet.GetInt(d, "ConnectorStyle", CInt(DevExpress.XtraCharts.AnnotationConnectorStyle.Line))
            a.BackColor = Color.FromArgb(CGraphSet.GetInt(d, "BackColor", Color.White.ToArgb))
            a.TextColor = Color.FromArgb(CGraphSet.GetInt(d, "TextColor", Color.Black.ToArgb))
            a.BorderColor = Color.FromArgb(CGraphSet.GetInt(d, "BorderColor", Color.Black.ToArgb))
            a.BorderThickness = CGraphSet.GetInt(d, "BorderThickness", 1)
            a.FontName = CGraphSet.GetStr(d, "FontName", "Tahoma")
            a.FontSize = CGraphSet.GetSng(d, "FontSize", 8)
            a.HasAnchor = CGraphSet.GetBool(d, "HasAnchor")
            a.AnchorX = CGraphSet.GetDbl(d, "AnchorX")
            a.AnchorY = CGraphSet.GetDbl(d, "AnchorY")
            a.Angle = CGraphSet.GetDbl(d, "Angle", 45)
            a.ConnectorLength = CGraphSet.GetDbl(d, "ConnectorLength", 30)
            Return a
        End Function
    End Class

    ''' <summary>Series look: legend text, colour (0 when automatic: the chart's palette), line width and dash style.</summary>
    Private Class SeriesFormat
        ''' <summary>
        ''' One entry per chart series except "Junctions", in chart order. The defaults are what a
        ''' series without a swift plot view reads as.
        ''' </summary>
        Public LegendText As String = ""
        ''' <summary>
        ''' Color.Empty gives ToArgb 0, so an automatic colour is read as 0 and ApplyProperties
        ''' turns 0 back into Color.Empty.
        ''' </summary>
        Public ColorArgb As Integer
        Public Thickness As Integer = 1
        Public DashStyle As Integer
        Public Visible As Boolean = True
    End Class

    ' Titles
    Public Property Header As String = ""
    Public Property TitleX As String = ""
    Public Property TitleY As String = ""
    Public Property TitleY2 As String = ""
    ''' <summary>Titles the user typed over the generated ones; "" when not changed.</summary>
    Public Property KeepHeader As String = ""
    Public Property KeepX As String = ""
    Public Property KeepY As String = ""
    Public Property KeepY2 As String = ""
    Public Property HeaderFontName As String = "Tahoma"
    Public Property HeaderFontSize As Single = 12
    Public Property AxisFontName As String = "Tahoma"
    Public Property AxisFontSize As Single = 10
    ''' <summary>
    ''' Color.Empty means no colour was recorded. ApplyProperties then leaves the title colours
    ''' alone, and BuildProperties writes "".
    ''' </summary>
    Public Property TextColor As Color = Color.Empty

    ' Axes
    Public Property AutoScaleX As Boolean = True
    Public Property AutoScaleY As Boolean = True
    Public Property AutoScaleY2 As Boolean = True
    ''' <summary>
    ''' Used only where the matching AutoScale flag is False and the maximum exceeds the minimum;
    ''' otherwise ApplyRange sets the axis to automatic.
    ''' </summary>
    Public Property MinX As Double
    Public Property MaxX As Double
    Public Property MinY As Double
    Public Property MaxY As Double
    Public Property MinY2 As Double
    Public Property MaxY2 As Double
    ''' <summary>
    ''' Only the primary Y axis carries a logarithmic flag; the Y2 axis is not touched.
    ''' </summary>
    Public Property LogarithmicY As Boolean
    Public Property GridX As Boolean
    Public Property GridY As Boolean

    ' Chart
    Public Property BackColor As Color = Color.White
    Public Property LegendVisible As Boolean = True
    Public Property Annotations As New List(Of Annotation)
    ''' <summary>
    ''' Filled by ReadGraph or SetProperties(String), and consumed by position in ApplyProperties
    ''' and BuildProperties.
    ''' </summary>
    Private SeriesFormats As New List(Of SeriesFormat)

    ' Multi-graph sets
    ''' <summary>Formats of the child graphs, in the order of GetGraphs after the main graph.</summary>
    Public Property FormatChildList As New List(Of CGraphSetFormat)
    ''' <summary>Ties the format to its graph of a multi-graph set (GraphMultiParms.FormatIndex).</summary>
    Public Property GraphFormatIndex As Integer = -1
    ''' <summary>Graph type, units and parameters of the graph before it was generated again.</summary>
    Public Property PrevGraphType As Integer
    Public Property PrevXUnits As String = ""
    Public Property PrevYUnits As String = ""
    Public Property PrevY2Units As String = ""
    Public Property PrevXParm As String = ""
    Public Property PrevYParm As String = ""
    Public Property PrevY2Parm As String = ""
    ''' <summary>Units and parameters of the graph as generated now, compared with the Prev values.</summary>
    Public Property NewXUnits As String = ""
    Public Property NewYUnits As String = ""
    Public Property NewY2Units As String = ""
    Public Property NewXParm As String = ""
    Public Property NewYParm As String = ""
    Public Property NewY2Parm As String = ""

    ''' <summary>
    ''' Takes the format from the graph shown and its child graphs.
    ''' </summary>
    Public Sub SetProperties(ByVal gf As GraphForm)
        ' A Nothing graph leaves the whole format unchanged, child formats included.
        If gf Is Nothing Then Exit Sub
        ReadGraph(gf)
        ' Child formats are rebuilt from scratch, so a graph that lost children also loses their
        ' stored formats.
        FormatChildList.Clear()
        Dim graphs As List(Of GraphForm) = gf.GetGraphs
        ' Index 0 is skipped because it is the main graph, already read into this object; a list
        ' of one graph leaves FormatChildList empty.
        For i As Integer = 1 To graphs.Count - 1
            Dim child As New CGraphSetFormat
            child.ReadGraph(graphs(i))
            FormatChildList.Add(child)
        Next
    End Sub

    ''' <summary>
    ''' Copies the current look of one graph into this object's fields. Series and annotations are
    ''' replaced, not merged.
    ''' </summary>
    Private Sub ReadGraph(ByVal gf As GraphForm)
        Header = gf.GraphHeaderNoTime
        HeaderFontName = gf.GraphHeader.Font.Name
        HeaderFontSize = gf.GraphHeader.Font.Size
        TextColor = gf.GraphHeader.TextColor
        TitleX = gf.GraphAxisX.Title.Text
        TitleY = gf.GraphAxisY.Title.Text
        ' The axis title font is taken from the X axis only, and ApplyProperties puts that one
        ' font on every axis title.
        AxisFontName = gf.GraphAxisX.Title.Font.Name
        AxisFontSize = gf.GraphAxisX.Title.Font.Size
        ' A graph without a second Y axis stores an empty Y2 title.
        If gf.GraphAxisY2 Is Nothing Then
            TitleY2 = ""
        Else
            TitleY2 = gf.GraphAxisY2.Title.Text
        End If

        AutoScaleX = gf.AutoScaleX
        AutoScaleY = gf.AutoScaleY
        AutoScaleY2 = gf.AutoScaleY2
        ReadRange(gf.GraphAxisX, MinX, MaxX)
        ReadRange(gf.GraphAxisY, MinY, MaxY)
        ' Without a Y2 axis, MinY2 and MaxY2 keep whatever values they already held.
        If gf.GraphAxisY2 IsNot Nothing Then ReadRange(gf.GraphAxisY2, MinY2, MaxY2)
        LogarithmicY = gf.GraphAxisY.Logarithmic
        GridX = gf.GraphAxisX.GridLines.Visible
        GridY = gf.GraphAxisY.GridLines.Visible

        BackColor = gf.GRA_Data.BackColor
        ' A legend visibility of Default counts as visible; only an explicit False is stored as
        ' hidden.
        LegendVisible = gf.GRA_Data.Legend.Visibility <> DevExpress.Utils.DefaultBoolean.False

        SeriesFormats.Clear()
        For Each s As DevExpress.XtraCharts.Series In gf.GRA_Data.Series
            ' The "Junctions" series is skipped here and in ApplyProperties, so positions in
            ' SeriesFormats line up with the other series on both sides.
            If s.Name = "Junctions" Then Continue For
            Dim sf As New SeriesFormat
            sf.LegendText = If(s.LegendText, "")
            sf.Visible = s.Visible
            ' Series drawn with other views keep the SeriesFormat defaults: colour 0 (automatic),
            ' thickness 1 and dash style 0. Their legend text and visibility are still recorded.
            If TypeOf s.View Is DevExpress.XtraCharts.SwiftPlotSeriesView Then
                With CType(s.View, DevExpress.XtraCharts.SwiftPlotSeriesView)
                    sf.ColorArgb = .Color.ToArgb
                    sf.Thickness = .LineStyle.Thickness
                    sf.DashStyle = CInt(.LineStyle.DashStyle)
                End With
            End If
            SeriesFormats.Add(sf)
        Next

        Annotations.Clear()
        ' Only text annotations are kept; other annotation kinds in the repository are ignored.
        For Each a As Object In gf.GRA_Data.AnnotationRepository
            If TypeOf a Is DevExpress.XtraCharts.TextAnnotation Then
                Dim ta As DevExpress.XtraCharts.TextAnnotation = CType(a, DevExpress.XtraCharts.TextAnnotation)
                ' Temporary annotations (names starting with TEMP) are not kept.
                If ta.Name IsNot Nothing AndAlso ta.Name.ToUpper.StartsWith("TEMP") Then Continue For
                Annotations.Add(New Annotation(ta))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the visible range of an axis. If either bound cannot be read or converted to Double,
    ''' both become 0.
    ''' </summary>
    Private Shared Sub ReadRange(ByVal ax As DevExpress.XtraCharts.Axis2D, ByRef MinValue As Double, ByRef MaxValue As Double)
        Try
            MinValue = CDbl(ax.VisualRange.MinValue)
            MaxValue = CDbl(ax.VisualRange.MaxValue)
        Catch ex As Exception
            MinValue = 0
            MaxValue = 0
        End Try
    End Sub

    ''' <summary>
    ''' Puts the format on the graph. Titles the user typed are always put back; with
    ''' ApplyTitles the saved header and axis titles are put back as well. Axis ranges are set
    ''' only where auto-scale is off (elsewhere the axis takes its automatic range); series looks
    ''' are matched by position.
    ''' </summary>
    Public Sub ApplyProperties(ByVal gf As GraphForm, ByVal ApplyTitles As Boolean)
        If gf Is Nothing Then Exit Sub

        ' Saved generated titles replace the current text only when they are not empty.
        If ApplyTitles Then
            If Header <> "" Then gf.GraphHeader.Text = Header
            If TitleX <> "" Then gf.GraphAxisX.Title.Text = TitleX
            If TitleY <> "" Then gf.GraphAxisY.Title.Text = TitleY
            If TitleY2 <> "" And gf.GraphAxisY2 IsNot Nothing Then gf.GraphAxisY2.Title.Text = TitleY2
        End If
        ' Titles the user typed are applied after the generated ones, so they win. For example,
        ' Header "Flow" with KeepHeader "My flow" leaves "My flow" on the graph.
        If KeepHeader <> "" Then gf.GraphHeader.Text = KeepHeader
        If KeepX <> "" Then gf.GraphAxisX.Title.Text = KeepX
        If KeepY <> "" Then gf.GraphAxisY.Title.Text = KeepY
        If KeepY2 <> "" And gf.GraphAxisY2 IsNot Nothing Then gf.GraphAxisY2.Title.Text = KeepY2

        ' Fonts are always replaced, even when the titles themselves are left as they are.
        gf.GraphHeader.Font = New Font(HeaderFontName, HeaderFontSize)
        gf.GraphAxisX.Title.Font = New Font(AxisFontName, AxisFontSize)
        gf.GraphAxisY.Title.Font = New Font(AxisFontName, AxisFontSize)
        If gf.GraphAxisY2 IsNot Nothing Then gf.GraphAxisY2.Title.Font = New Font(AxisFontName, AxisFontSize)
        ' With no stored colour, every title keeps its current colour.
        If Not TextColor.IsEmpty Then
            gf.GraphHeader.TextColor = TextColor
            gf.GraphAxisX.Title.TextColor = TextColor
            gf.GraphAxisY.Title.TextColor = TextColor
            If gf.GraphAxisY2 IsNot Nothing Then gf.GraphAxisY2.Title.TextColor = TextColor
        End If

        ' The auto-scale flags are copied to the graph before the ranges are set, so the graph and
        ' its axes agree.
        gf.AutoScaleX = AutoScaleX
        gf.AutoScaleY = AutoScaleY
        gf.AutoScaleY2 = AutoScaleY2
        ' For example, AutoScaleX False with MinX 0 and MaxX 100 fixes the X axis to 0..100, while
        ' MinX 5 with MaxX 5 turns it back to automatic.
        ApplyRange(gf.GraphAxisX, AutoScaleX, MinX, MaxX)
        ApplyRange(gf.GraphAxisY, AutoScaleY, MinY, MaxY)
        If gf.GraphAxisY2 IsNot Nothing Then ApplyRange(gf.GraphAxisY2, AutoScaleY2, MinY2, MaxY2)
        gf.GraphAxisY.Logarithmic = LogarithmicY
        gf.GraphAxisX.GridLines.Visible = GridX
        gf.GraphAxisY.GridLines.Visible = GridY

        gf.GRA_Data.BackColor = BackColor
        gf.GRA_Data.Legend.Visibility = If(LegendVisible, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)

        ' Counts only the series that are not "Junctions", matching the order in which ReadGraph
        ' stored them.
        Dim i As Integer = 0
        For Each s As DevExpress.XtraCharts.Series In gf.GRA_Data.Series
            If s.Name = "Junctions" Then Continue For
            ' When the graph has more series than stored formats, the extra series keep their
            ' current look.
            If i >= SeriesFormats.Count Then Exit For
            Dim sf As SeriesFormat = SeriesFormats(i)
            If TypeOf s.View Is DevExpress.XtraCharts.SwiftPlotSeriesView Then
                With CType(s.View, DevExpress.XtraCharts.SwiftPlotSeriesView)
                    ' Stored colour 0 gives Color.Empty, so the chart picks the colour from its
                    ' palette.
                    .Color = If(sf.ColorArgb = 0, Color.Empty, Color.FromArgb(sf.ColorArgb))
                    .LineStyle.Thickness = sf.Thickness
                    .LineStyle.DashStyle = CType(sf.DashStyle, DevExpress.XtraCharts.DashStyle)
                End With
            End If
            ' Visibility is applied to every matched series, whatever its view.
            s.Visible = sf.Visible
            i += 1
        Next

        ' Stored annotations are added after the series so their anchors refer to the axes as now
        ' set; Invalidate then redraws the chart.
        AnnotationsAdd(gf)
        gf.GRA_Data.Invalidate()
    End Sub

    ''' <summary>
    ''' Sets an axis to automatic when Auto is set or the range is empty or reversed. For example,
    ''' 10..5 and 0..0 both give automatic; 0..100 with Auto False gives a fixed visual range.
    ''' </summary>
    Private Shared Sub ApplyRange(ByVal ax As DevExpress.XtraCharts.Axis2D, ByVal Auto As Boolean, ByVal MinValue As Double, ByVal MaxValue As Double)
        If Auto Or MaxValue <= MinValue Then
            ' A range typed in the format menu is held in the whole range: it goes back to automatic too.
            ax.WholeRange.Auto = True
            ax.VisualRange.Auto = True
        Else
            ' Auto is switched off before the bounds are written, so the chart keeps the given
            ' values instead of recomputing them.
            ax.VisualRange.Auto = False
            ax.VisualRange.MinValue = MinValue
            ax.VisualRange.MaxValue = MaxValue
        End If
    End Sub

    ''' <summary>
    ''' Puts the kept annotations on the graph, replacing ones of the same name.
    ''' </summary>
    Public Sub AnnotationsAdd(ByVal gf As GraphForm)
        ' Each call adds a fresh chart annotation per stored one. A named annotation replaces the
        ' one already there with that name; an unnamed one is added again on every call.
        If gf Is Nothing Then Exit Sub
        For Each a As Annotation In Annotations
            If a.Name <> "" Then
                Dim old As Object = gf.GRA_Data.AnnotationRepository(a.Name)
                If old IsNot Nothing Then gf.GRA_Data.AnnotationRepository.Remove(old)
            End If
            gf.GRA_Data.AnnotationRepository.Add(a.ToTextAnnotation(gf))
        Next
    End Sub

    ''' <summary>
    ''' The format as one line of text, child formats included.
    ''' </summary>
    Public Function GetProperties() As String
        Return BuildProperties(True)
    End Function

    ''' <summary>
    ''' The format without the header and axis titles, so that it can be put on other graphs as
    ''' the current default format.
    ''' </summary>
    Public Function GetPropertiesWithoutTitles() As String
        Return BuildProperties(False)
    End Function

    ''' <summary>
    ''' Packs the format as named fields joined by "|". Without titles, the Header, axis title and
    ''' Keep fields are left out, and child formats are packed with the same choice. The New values
    ''' are not written.
    ''' </summary>
    Private Function BuildProperties(ByVal WithTitles As Boolean) As String
        Dim f As New List(Of String)
        If WithTitles Then
            f.Add(CGraphSet.PackField("Header", Header))
            f.Add(CGraphSet.PackField("TitleX", TitleX))
            f.Add(CGraphSet.PackField("TitleY", TitleY))
            f.Add(CGraphSet.PackField("TitleY2", TitleY2))
            f.Add(CGraphSet.PackField("KeepHeader", KeepHeader))
            f.Add(CGraphSet.PackField("KeepX", KeepX))
            f.Add(CGraphSet.PackField("KeepY", KeepY))
            f.Add(CGraphSet.PackField("KeepY2", KeepY2))
        End If
        f.Add(CGraphSet.PackField("HeaderFontName", HeaderFontName))
        f.Add(CGraphSet.PackField("HeaderFontSize", HeaderFontSize))
        f.Add(CGraphSet.PackField("AxisFontName", AxisFontName))
        f.Add(CGraphSet.PackField("AxisFontSize", AxisFontSize))
        ' Color.Empty is written as "" rather than as ARGB 0, so SetProperties(String) can tell
        ' "no colour" from a real colour.
        f.Add(CGraphSet.PackField("TextColor", If(TextColor.IsEmpty, "", CStr(TextColor.ToArgb))))
        f.Add(CGraphSet.PackField("AutoScaleX", AutoScaleX))
        f.Add(CGraphSet.PackField("AutoScaleY", AutoScaleY))
        f.Add(CGraphSet.PackField("AutoScaleY2", AutoScaleY2))
        f.Add(CGraphSet.PackField("MinX", MinX))
        f.Add(CGraphSet.PackField("MaxX", MaxX))
        f.Add(CGraphSet.PackField("MinY", MinY))
        f.Add(CGraphSet.PackField("MaxY", MaxY))
        f.Add(CGraphSet.PackField("MinY2", MinY2))
        f.Add(CGraphSet.PackField("MaxY2", MaxY2))
        f.Add(CGraphSet.PackField("LogarithmicY", LogarithmicY))
        f.Add(CGraphSet.PackField("GridX", GridX))
        f.Add(CGraphSet.PackField("GridY", GridY))
        f.Add(CGraphSet.PackField("BackColor", BackColor.ToArgb))
        f.Add(CGraphSet.PackField("LegendVisible", LegendVisible))
        ' -1, the default, means the format is not tied to a graph of a multi-graph set.
        f.Add(CGraphSet.PackField("GraphFormatIndex", GraphFormatIndex))
        f.Add(CGraphSet.PackField("PrevGraphType", PrevGraphType))
        f.Add(CGraphSet.PackField("PrevXUnits", PrevXUnits))
        f.Add(CGraphSet.PackField("PrevYUnits", PrevYUnits))
        f.Add(CGraphSet.PackField("PrevY2Units", PrevY2Units))
        f.Add(CGraphSet.PackField("PrevXParm", PrevXParm))
        f.Add(CGraphSet.PackField("PrevYParm", PrevYParm))
        f.Add(CGraphSet.PackField("PrevY2Parm", PrevY2Parm))

        Dim sl As New List(Of String)
        For Each sf As SeriesFormat In SeriesFormats
            ' Each series is packed as L, C, T, D and V fields joined by commas.
            ' SetProperties(String) turns the commas back into "|" before unpacking them.
            sl.Add(CGraphSet.PackField("L", sf.LegendText) & "," & CGraphSet.PackField("C", sf.ColorArgb) & "," & CGraphSet.PackField("T", sf.Thickness) & "," & CGraphSet.PackField("D", sf.DashStyle) & "," & CGraphSet.PackField("V", sf.Visible))
        Next
        ' The series, annotation and child lists are nested as single fields through PackList, so
        ' the whole format stays one line.
        f.Add(CGraphSet.PackField("Series", CGraphSet.PackList(sl)))

        Dim al As New List(Of String)
        For Each a As Annotation In Annotations
            al.Add(a.GetProperties)
        Next
        f.Add(CGraphSet.PackField("Annotations", CGraphSet.PackList(al)))

        Dim cl As New List(Of String)
        For Each c As CGraphSetFormat In FormatChildList
            ' Recursion: each child is packed with the same title choice as its parent, and its
            ' own children are packed in turn.
            cl.Add(c.BuildProperties(WithTitles))
        Next
        f.Add(CGraphSet.PackField("Children", CGraphSet.PackList(cl)))
        Return String.Join("|", f)
    End Function

    ''' <summary>
    ''' Restores the format from GetProperties text. Text without titles leaves the titles as
    ''' they are; "" leaves the format unchanged.
    ''' </summary>
    Public Sub SetProperties(ByVal s As String)
        ' Nothing or "" leaves every field as it is, including series, annotations and children.
        If String.IsNullOrEmpty(s) Then Exit Sub
        Dim d As Dictionary(Of String, String) = CGraphSet.UnpackFields(s)
        ' The presence of the Header key marks text written with titles. Text from
        ' GetPropertiesWithoutTitles has none, so the current titles and Keep values stay.
        If d.ContainsKey("Header") Then
            Header = CGraphSet.GetStr(d, "Header")
            TitleX = CGraphSet.GetStr(d, "TitleX")
            TitleY = CGraphSet.GetStr(d, "TitleY")
            TitleY2 = CGraphSet.GetStr(d, "TitleY2")
            KeepHeader = CGraphSet.GetStr(d, "KeepHeader")
            KeepX = CGraphSet.GetStr(d, "KeepX")
            KeepY = CGraphSet.GetStr(d, "KeepY")
            KeepY2 = CGraphSet.GetStr(d, "KeepY2")
        End If
        ' These fallbacks match the property initializers, so a field missing from the text gives
        ' the same value as a new format.
        HeaderFontName = CGraphSet.GetStr(d, "HeaderFontName", "Tahoma")
        HeaderFontSize = CGraphSet.GetSng(d, "HeaderFontSize", 12)
        AxisFontName = CGraphSet.GetStr(d, "AxisFontName", "Tahoma")
        AxisFontSize = CGraphSet.GetSng(d, "AxisFontSize", 10)
        Dim tc As String = CGraphSet.GetStr(d, "TextColor")
        ' An empty TextColor field, or a missing one, gives Color.Empty. Anything else is read as
        ' an ARGB integer.
        TextColor = If(tc = "", Color.Empty, Color.FromArgb(CInt(tc)))
        AutoScaleX = CGraphSet.GetBool(d, "AutoScaleX", True)
        AutoScaleY = CGraphSet.GetBool(d, "AutoScaleY", True)
        AutoScaleY2 = CGraphSet.GetBool(d, "AutoScaleY2", True)
        MinX = CGraphSet.GetDbl(d, "MinX")
        MaxX = CGraphSet.GetDbl(d, "MaxX")
        MinY = CGraphSet.GetDbl(d, "MinY")
        MaxY = CGraphSet.GetDbl(d, "MaxY")
        MinY2 = CGraphSet.GetDbl(d, "MinY2")
        MaxY2 = CGraphSet.GetDbl(d, "MaxY2")
        LogarithmicY = CGraphSet.GetBool(d, "LogarithmicY")
        GridX = CGraphSet.GetBool(d, "GridX")
        GridY = CGraphSet.GetBool(d, "GridY")
        BackColor = Color.FromArgb(CGraphSet.GetInt(d, "BackColor", Color.White.ToArgb))
        LegendVisible = CGraphSet.GetBool(d, "LegendVisible", True)
        ' Text without this field leaves the format untied to any graph (-1).
        GraphFormatIndex = CGraphSet.GetInt(d, "GraphFormatIndex", -1)
        PrevGraphType = CGraphSet.GetInt(d, "PrevGraphType")
        PrevXUnits = CGraphSet.GetStr(d, "PrevXUnits")
        PrevYUnits = CGraphSet.GetStr(d, "PrevYUnits")
        PrevY2Units = CGraphSet.GetStr(d, "PrevY2Units")
        PrevXParm = CGraphSet.GetStr(d, "PrevXParm")
        PrevYParm = CGraphSet.GetStr(d, "PrevYParm")
        PrevY2Parm = CGraphSet.GetStr(d, "PrevY2Parm")

        SeriesFormats.Clear()
        For Each item As String In CGraphSet.UnpackList(CGraphSet.GetStr(d, "Series"))
            ' Commas are swapped for "|" so the series fields can be read with the same
            ' UnpackFields used for the outer format.
            Dim sd As Dictionary(Of String, String) = CGraphSet.UnpackFields(item.Replace(",", "|"))
            Dim sf As New SeriesFormat
            sf.LegendText = CGraphSet.GetStr(sd, "L")
            sf.ColorArgb = CGraphSet.GetInt(sd, "C")
            sf.Thickness = CGraphSet.GetInt(sd, "T", 1)
            sf.DashStyle = CGraphSet.GetInt(sd, "D")
            sf.Visible = CGraphSet.GetBool(sd, "V", True)
            SeriesFormats.Add(sf)
        Next

        Annotations.Clear()
        For Each item As String In CGraphSet.UnpackList(CGraphSet.GetStr(d, "Annotations"))
            Annotations.Add(Annotation.FromProperties(item))
        Next

        FormatChildList.Clear()
        ' Children are rebuilt recursively from their own packed text, in stored order, replacing
        ' any existing child formats.
        For Each item As String In CGraphSet.UnpackList(CGraphSet.GetStr(d, "Children"))
            Dim c As New CGraphSetFormat
            c.SetProperties(item)
            FormatChildList.Add(c)
        Next
    End Sub

End Class
