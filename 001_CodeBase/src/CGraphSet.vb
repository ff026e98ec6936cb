' Holds one graph list item and turns it to and from text at three levels. GetProperties and
' SetProperties carry the graph settings, BuildData and ParseData wrap them with the name, folder,
' position, format and scenario text, and SaveAllGraphSets and ReadAllGraphSets write and read
' CurrentGraphSets as numbered lines of a model file section. The shared packing helpers escape
' every value, so a whole inner text can sit as one field of an outer one and be unpacked layer by
' layer. CGraphScenarioData copies chart series into plain lists and back, and uses the same
' packing to travel inside its item's line.
Option Strict Off
Option Explicit On

''' <summary>
''' One item of the graph list: the settings that reproduce a graph (graph type, the objects and
''' parameters chosen, units, ranges and options of the Select Graph Data window), its folder and
''' position in the list, its saved format, and for multi-scenario graphs the series drawn in its
''' scenario. GetProperties and SetProperties carry the settings as one line of text, the form in
''' which the model file and the graph windows pass them around.
''' </summary>
Friend Class CGraphSet

    ''' <summary>
    ''' Raised when Name changes to a different value and at the end of every SetProperties call,
    ''' which includes copying and loading.
    ''' </summary>
    Friend Delegate Sub PropertiesChangedEventHandler(ByVal GS As CGraphSet)
    Friend Event PropertiesChanged As PropertiesChangedEventHandler

    Private mName As String = ""

    Public Sub New()
    End Sub

    ''' <summary>
    ''' A copy of a graph list item: name, folder, position, settings, format and scenario data.
    ''' </summary>
    Public Sub New(ByVal Source As CGraphSet)
        If Source Is Nothing Then Exit Sub
        ' Set through the field, not Name, so the copy raises no event for its name.
        mName = Source.Name
        Group = Source.Group
        Index = Source.Index
        Type = Source.Type
        ' Copied as a text round trip, so the copy gets new lists and new GraphMultiParms and
        ' GraphMultiPump objects built from their own text rather than sharing Source's. Nothing
        ' can handle the event raised here yet, as the object is still being built.
        SetProperties(Source.GetProperties)
        Format.SetProperties(Source.Format.GetProperties)
        ' Taken as they stand, so the copy reports the same format change state as Source.
        OriginalFormat = Source.OriginalFormat
        ChangedFormat = Source.ChangedFormat
        ScenarioData.SetProperties(Source.ScenarioData.GetProperties)
    End Sub

    ''' <summary>
    ''' Name shown in the graph list. Setting a different name raises PropertiesChanged.
    ''' </summary>
    Public Property Name As String
        Get
            Return mName
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as "", so Name never returns Nothing.
            If value Is Nothing Then value = ""
            If value <> mName Then
                mName = value
                RaiseEvent PropertiesChanged(Me)
            Else
                mName = value
            End If
        End Set
    End Property

    ''' <summary>Folder (graph group) name; "" is the default folder.</summary>
    Public Property Group As String = ""
    ''' <summary>Position within the folder.</summary>
    Public Property Index As Integer
    Public Property Type As Integer

    Public Property Format As New CGraphSetFormat
    ''' <summary>Format text as last loaded or saved; compared with Format to tell a change.</summary>
    Public Property OriginalFormat As String = ""
    Public Property ChangedFormat As Boolean
    Public Property ScenarioData As New CGraphScenarioData

    ' Graph settings (GetProperties / SetProperties)
    Public Property GraphType As Integer = GraphDataForm.formusageEnum.formusageUNDEFINED
    ''' <summary>
    ''' SetProperties assigns new lists to these properties, so a reference to an old list taken
    ''' before the call no longer reflects the item.
    ''' </summary>
    Public Property List1 As New List(Of String)
    Public Property List2 As New List(Of String)
    Public Property List3 As New List(Of String)
    Public Property Parameters As New List(Of String)
    Public Property Multiparams As New List(Of GraphMultiParms)
    Public Property MultiPumps As New List(Of GraphMultiPump)
    Public Property XUnits As String = ""
    Public Property YUnits As String = ""
    Public Property PathType As Integer
    Public Property ShowMaxMin As Integer
    Public Property ShowAnimationUsing As Integer
    Public Property ShowSteadyState As Boolean
    Public Property ShowDesignAlerts As Boolean
    Public Property FlowType As Integer
    Public Property PressureType As Integer
    Public Property SearchMethod As Integer
    Public Property CurveType As Integer
    Public Property GenerationMethod As Integer
    ''' <summary>
    ''' Written with the round-trip format through Double and read back with CSng, so the value
    ''' survives unchanged; 0.1F is written as 0.10000000149011612 and read back as 0.1F.
    ''' </summary>
    Public Property FlowRateStart As Single
    Public Property FlowRateEnd As Single
    Public Property FlowRateAuto As Boolean
    Public Property DataPointPerCurve As Integer
    Public Property AllowValveStateChanges As Boolean
    Public Property ShowIndividualPumpCurves As Boolean
    Public Property ShowAllCompositeCombinations As Boolean
    Public Property ShowEfficiencyCurve As Boolean
    Public Property ComponentsFilter As Integer
    Public Property ParameterFilter As Integer
    Public Property AutoRun As Boolean
    ''' <summary>
    ''' True when the lists were read from settings that hold pipe list positions instead of pipe
    ''' numbers; the Select Graph Data window then converts them.
    ''' </summary>
    Public Property Converted As Boolean

    ''' <summary>
    ''' The graph settings as one line: "Key=Value" fields joined by "|", list items by ";",
    ''' every value escaped so that the separators can't appear in it.
    ''' </summary>
    Public Function GetProperties() As String
        ' Field order has no meaning to SetProperties, which looks keys up by name. A new setting
        ' needs a PackField line here and a Get line in SetProperties; older text without it then
        ' yields the default.
        Dim f As New List(Of String)
        f.Add(PackField("GraphType", GraphType))
        f.Add(PackField("List1", PackList(List1)))
        f.Add(PackField("List2", PackList(List2)))
        f.Add(PackField("List3", PackList(List3)))
        f.Add(PackField("Parameters", PackList(Parameters)))
        ' Each GraphMultiParms is stored as its own settings text and escaped once by PackList and
        ' again by PackField, so a "|" inside it becomes %257C in this line. UnpackFields and
        ' UnpackList each remove one layer.
        Dim mp As New List(Of String)
        For Each gm As GraphMultiParms In Multiparams
            mp.Add(gm.GetProperties)
        Next
        f.Add(PackField("Multiparams", PackList(mp)))
        Dim pumps As New List(Of String)
        For Each p As GraphMultiPump In MultiPumps
            pumps.Add(p.GetProperties)
        Next
        f.Add(PackField("MultiPumps", PackList(pumps)))
        f.Add(PackField("XUnits", XUnits))
        f.Add(PackField("YUnits", YUnits))
        f.Add(PackField("PathType", PathType))
        f.Add(PackField("ShowMaxMin", ShowMaxMin))
        f.Add(PackField("ShowAnimationUsing", ShowAnimationUsing))
        f.Add(PackField("ShowSteadyState", ShowSteadyState))
        f.Add(PackField("ShowDesignAlerts", ShowDesignAlerts))
        f.Add(PackField("FlowType", FlowType))
        f.Add(PackField("PressureType", PressureType))
        f.Add(PackField("SearchMethod", SearchMethod))
        f.Add(PackField("CurveType", CurveType))
        f.Add(PackField("GenerationMethod", GenerationMethod))
        f.Add(PackField("FlowRateStart", FlowRateStart))
        f.Add(PackField("FlowRateEnd", FlowRateEnd))
        f.Add(PackField("FlowRateAuto", FlowRateAuto))
        f.Add(PackField("DataPointPerCurve", DataPointPerCurve))
        f.Add(PackField("AllowValveStateChanges", AllowValveStateChanges))
        f.Add(PackField("ShowIndividualPumpCurves", ShowIndividualPumpCurves))
        f.Add(PackField("ShowAllCompositeCombinations", ShowAllCompositeCombinations))
        f.Add(PackField("ShowEfficiencyCurve", ShowEfficiencyCurve))
        f.Add(PackField("ComponentsFilter", ComponentsFilter))
        f.Add(PackField("ParameterFilter", ParameterFilter))
        f.Add(PackField("AutoRun", AutoRun))
        f.Add(PackField("Converted", Converted))
        Return String.Join("|", f)
    End Function

    ''' <summary>
    ''' Restores the graph settings from GetProperties text. Fields the text lacks go back to
    ''' their defaults; "" resets them all.
    ''' </summary>
    Public Sub SetProperties(ByVal s As String)
        ' Empty or Nothing text gives an empty dictionary, so every field below takes its default.
        Dim d As Dictionary(Of String, String) = UnpackFields(s)
        ' A missing GraphType goes back to formusageUNDEFINED, the same value the property starts
        ' with, while the other integers go back to 0.
        GraphType = GetInt(d, "GraphType", GraphDataForm.formusageEnum.formusageUNDEFINED)
        List1 = UnpackList(GetStr(d, "List1"))
        List2 = UnpackList(GetStr(d, "List2"))
        List3 = UnpackList(GetStr(d, "List3"))
        Parameters = UnpackList(GetStr(d, "Parameters"))
        ' Rebuilt from scratch, so items already in the list are dropped rather than merged.
        Multiparams = New List(Of GraphMultiParms)
        For Each item As String In UnpackList(GetStr(d, "Multiparams"))
            Dim gm As New GraphMultiParms
            gm.SetProperties(item)
            Multiparams.Add(gm)
        Next
        MultiPumps = New List(Of GraphMultiPump)
        For Each item As String In UnpackList(GetStr(d, "MultiPumps"))
            Dim p As New GraphMultiPump
            p.SetProperties(item)
            MultiPumps.Add(p)
        Next
        XUnits = GetStr(d, "XUnits")
        YUnits = GetStr(d, "YUnits")
        PathType = GetInt(d, "PathType")
        ShowMaxMin = GetInt(d, "ShowMaxMin")
        ShowAnimationUsing = GetInt(d, "ShowAnimationUsing")
        ShowSteadyState = GetBool(d, "ShowSteadyState")
        ShowDesignAlerts = GetBool(d, "ShowDesignAlerts")
        FlowType = GetInt(d, "FlowType")
        PressureType = GetInt(d, "PressureType")
        SearchMethod = GetInt(d, "SearchMethod")
        CurveType = GetInt(d, "CurveType")
        GenerationMethod = GetInt(d, "GenerationMethod")
        ' Unparsable or missing text gives 0, not an error.
        FlowRateStart = GetSng(d, "FlowRateStart")
        FlowRateEnd = GetSng(d, "FlowRateEnd")
        FlowRateAuto = GetBool(d, "FlowRateAuto")
        DataPointPerCurve = GetInt(d, "DataPointPerCurve")
        AllowValveStateChanges = GetBool(d, "AllowValveStateChanges")
        ShowIndividualPumpCurves = GetBool(d, "ShowIndividualPumpCurves")
        ShowAllCompositeCombinations = GetBool(d, "ShowAllCompositeCombinations")
        ShowEfficiencyCurve = GetBool(d, "ShowEfficiencyCurve")
        ComponentsFilter = GetInt(d, "ComponentsFilter")
        ParameterFilter = GetInt(d, "ParameterFilter")
        AutoRun = GetBool(d, "AutoRun")
        Converted = GetBool(d, "Converted")
        ' Raised once after every field is set, so handlers see the whole new state, and raised
        ' even when the text matched the old settings.
        RaiseEvent PropertiesChanged(Me)
    End Sub

#Region "Model file"

    ''' <summary>
    ''' Writes the [GRAPH LIST ITEMS] section: one line per graph list item with its name, folder,
    ''' position, type, settings, format and scenario data.
    ''' </summary>
    Public Shared Sub SaveAllGraphSets(ByRef FileNum As Integer)
        Dim i As Integer
        ' Outside EXE_Mode no handler is set, so a write error goes to the caller instead of the
        ' log.
        If EXE_Mode Then On Error GoTo ErrHandler

        ' An empty list writes no section at all; ReadAllGraphSets then finds none and leaves the
        ' list empty, which matches.
        If CurrentGraphSets.Count = 0 Then Exit Sub

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[GRAPH LIST ITEMS]")
        PrintLine(FileNum, "NumberOfGraphListItems =" & ToSTR(CurrentGraphSets.Count))
        ' Keys are numbered from 1 while the list is indexed from 0. Lines follow list order;
        ' Index is saved inside each line and not taken from this number.
        For i = 1 To CurrentGraphSets.Count
            PrintLine(FileNum, "Graph List Item " & ToSTR(i) & " =" & CurrentGraphSets(i - 1).BuildData)
        Next i
        Exit Sub

ErrHandler:
        WriteLog(Err.GetException())
    End Sub

    ''' <summary>
    ''' Reads the section written by SaveAllGraphSets into CurrentGraphSets, replacing what it
    ''' held. A file without the section leaves the list empty.
    ''' </summary>
    Public Shared Sub ReadAllGraphSets(ByRef FileNum As Integer)
        Dim Length As Integer
        Dim ReadError As Integer
        Dim Result As String = ""
        Dim ErrLocation As String = ""
        Dim NumInFile As Integer
        Dim i As Integer
        If EXE_Mode Then On Error GoTo ErrHandler

        ' Cleared first, so a missing section or a read error still removes the previous items.
        CurrentGraphSets.Clear()
        Call NEWLoadHeadingData(FileNum, "[GRAPH LIST ITEMS]", Length, False, False, True)
        ' A Length of zero or less is taken as no section in the file.
        If Length <= 0 Then Exit Sub

        GetInputLine("NumberOfGraphListItems", ReadError, Result, ErrLocation)
        ' Without a readable count line NumInFile stays 0 and no items are read.
        If ReadError > 0 Then NumInFile = CInteger(Result, False)

        For i = 1 To NumInFile
            GetInputLine("Graph List Item " & ToSTR(i), ReadError, Result, ErrLocation)
            ' A missing numbered line is skipped and later ones are still read, so the list can
            ' hold fewer items than the count.
            If ReadError > 0 Then
                Dim gs As New CGraphSet
                gs.ParseData(Result)
                CurrentGraphSets.Add(gs)
            End If
        Next i
        Exit Sub

ErrHandler:
        ' Items read before the error stay in the list.
        WriteLog(Err.GetException())
    End Sub

    ''' <summary>
    ''' The settings, format and scenario texts each become one escaped field, so their own "|" and
    ''' ";" separators can't split this line.
    ''' </summary>
    Private Function BuildData() As String
        Dim f As New List(Of String)
        f.Add(PackField("Name", Name))
        f.Add(PackField("Group", Group))
        f.Add(PackField("Index", Index))
        f.Add(PackField("Type", Type))
        f.Add(PackField("Properties", GetProperties))
        f.Add(PackField("Format", Format.GetProperties))
        f.Add(PackField("ScenarioData", ScenarioData.GetProperties))
        Return String.Join("|", f)
    End Function

    Private Sub ParseData(ByVal s As String)
        Dim d As Dictionary(Of String, String) = UnpackFields(s)
        ' Goes through the Name property, so PropertiesChanged is raised here; a new item read
        ' from file has no handlers yet.
        Name = GetStr(d, "Name")
        Group = GetStr(d, "Group")
        Index = GetInt(d, "Index")
        Type = GetInt(d, "Type")
        SetProperties(GetStr(d, "Properties"))
        Format.SetProperties(GetStr(d, "Format"))
        ' Taken from Format after parsing, not from the raw field, so right after loading
        ' Format.GetProperties equals OriginalFormat and no change is seen.
        OriginalFormat = Format.GetProperties
        ScenarioData.SetProperties(GetStr(d, "ScenarioData"))
    End Sub

#End Region

#Region "Text packing shared by the graph classes"

    ''' <summary>
    ''' Single and Double use the round-trip format with the invariant culture, so the decimal
    ''' separator is always "." and no digits are lost; Booleans become "True" or "False". Escaping
    ''' turns "|" into %7C, ";" into %3B and "=" into %3D, so "XUnits" with "m|s" is packed as
    ''' XUnits=m%7Cs.
    ''' </summary>
    Friend Shared Function PackField(ByVal Key As String, ByVal Value As Object) As String
        Dim v As String
        If Value Is Nothing Then
            v = ""
        ElseIf TypeOf Value Is Single OrElse TypeOf Value Is Double Then
            v = CDbl(Value).ToString("R", Globalization.CultureInfo.InvariantCulture)
        Else
            v = CStr(Value)
        End If
        Return Key & "=" & Uri.EscapeDataString(v)
    End Function

    ''' <summary>
    ''' Keys are not escaped, so they must not contain "|" or "=". A part with no "=" or an empty
    ''' key is skipped, and a key given twice keeps its last value. Splitting at the first "=" is
    ''' enough because "=" inside a value is escaped.
    ''' </summary>
    Friend Shared Function UnpackFields(ByVal s As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        If String.IsNullOrEmpty(s) Then Return d
        For Each part As String In s.Split("|"c)
            Dim eq As Integer = part.IndexOf("="c)
            If eq <= 0 Then Continue For
            d(part.Substring(0, eq)) = Uri.UnescapeDataString(part.Substring(eq + 1))
        Next
        Return d
    End Function

    ''' <summary>
    ''' Nothing items are stored as "". An empty list and a list holding one "" both pack to "",
    ''' which UnpackList reads back as an empty list.
    ''' </summary>
    Friend Shared Function PackList(ByVal items As IEnumerable(Of String)) As String
        Dim l As New List(Of String)
        For Each item As String In items
            l.Add(Uri.EscapeDataString(If(item, "")))
        Next
        Return String.Join(";", l)
    End Function

    Friend Shared Function UnpackList(ByVal s As String) As List(Of String)
        Dim l As New List(Of String)
        ' Empty or Nothing text gives an empty list rather than one empty item.
        If String.IsNullOrEmpty(s) Then Return l
        For Each item As String In s.Split(";"c)
            l.Add(Uri.UnescapeDataString(item))
        Next
        Return l
    End Function

    ''' <summary>
    ''' A key that is present returns its value even when it is "", so DefaultValue applies only to
    ''' a missing key.
    ''' </summary>
    Friend Shared Function GetStr(ByVal d As Dictionary(Of String, String), ByVal Key As String, Optional ByVal DefaultValue As String = "") As String
        Dim v As String = Nothing
        If d.TryGetValue(Key, v) Then Return v
        Return DefaultValue
    End Function

    ''' <summary>
    ''' Parsed with the invariant culture; text that isn't a whole number or is out of range, such
    ''' as 3000000000, gives DefaultValue.
    ''' </summary>
    Friend Shared Function GetInt(ByVal d As Dictionary(Of String, String), ByVal Key As String, Optional ByVal DefaultValue As Integer = 0) As Integer
        Dim v As String = Nothing
        Dim r As Integer
        If d.TryGetValue(Key, v) AndAlso Integer.TryParse(v, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, r) Then Return r
        Return DefaultValue
    End Function

    Friend Shared Function GetSng(ByVal d As Dictionary(Of String, String), ByVal Key As String, Optional ByVal DefaultValue As Single = 0) As Single
        Dim v As String = Nothing
        Dim r As Double
        If d.TryGetValue(Key, v) AndAlso Double.TryParse(v, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, r) Then Return CSng(r)
        Return DefaultValue
    End Function

    Friend Shared Function GetDbl(ByVal d As Dictionary(Of String, String), ByVal Key As String, Optional ByVal DefaultValue As Double = 0) As Double
        Dim v As String = Nothing
        Dim r As Double
        If d.TryGetValue(Key, v) AndAlso Double.TryParse(v, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, r) Then Return r
        Return DefaultValue
    End Function

    ''' <summary>
    ''' Boolean.TryParse takes only "True" or "False" in any case, so text such as "1" gives
    ''' DefaultValue.
    ''' </summary>
    Friend Shared Function GetBool(ByVal d As Dictionary(Of String, String), ByVal Key As String, Optional ByVal DefaultValue As Boolean = False) As Boolean
        Dim v As String = Nothing
        Dim r As Boolean
        If d.TryGetValue(Key, v) AndAlso Boolean.TryParse(v, r) Then Return r
        Return DefaultValue
    End Function

#End Region

End Class

''' <summary>
''' The series of a graph as drawn in one scenario, kept with a graph list item so that a
''' multi-scenario folder can show its items side by side without rerunning each scenario.
''' </summary>
Friend Class CGraphScenarioData

    ''' <summary>Full path of the scenario the series were drawn in.</summary>
    Public Property ScenarioFullPath As String = ""

    ''' <summary>
    ''' A detached copy of one chart series, so it keeps its points after the chart is gone. The
    ''' black colour and width 1 defaults apply when the series view gives no colour.
    ''' </summary>
    Private Class SavedSeries
        Public Name As String = ""
        Public LegendText As String = ""
        Public Tag As String = ""
        Public ColorArgb As Integer = Color.Black.ToArgb
        Public Thickness As Integer = 1
        Public X As New List(Of Double)
        Public Y As New List(Of Double)
    End Class

    Private SeriesList As New List(Of SavedSeries)

    ''' <summary>Scenario name: the last part of the scenario path.</summary>
    Public ReadOnly Property ScenarioName As String
        Get
            Return GetTrimmedScenarioName(ScenarioFullPath)
        End Get
    End Property

    Public Sub clear()
        SeriesList.Clear()
        ScenarioFullPath = ""
    End Sub

    ''' <summary>
    ''' Keeps a copy of each visible series of the chart (points, legend, colour and width),
    ''' except the junction label series.
    ''' </summary>
    Public Sub AddAllSeries(ByVal AllSeries As IEnumerable(Of DevExpress.XtraCharts.Series), ByVal GS As CGraphSet)
        ' Series are added to those already kept, so clear must be called first to replace them.
        For Each s As DevExpress.XtraCharts.Series In AllSeries
            If s.Name = "Junctions" Or Not s.Visible Then Continue For
            Dim ss As New SavedSeries
            ss.Name = If(s.Name, "")
            ss.LegendText = If(s.LegendText, "")
            ss.Tag = If(s.Tag Is Nothing, "", CStr(s.Tag))
            ' Colour and width are read only from swift plot views; other views keep black and
            ' width 1.
            If TypeOf s.View Is DevExpress.XtraCharts.SwiftPlotSeriesView Then
                With CType(s.View, DevExpress.XtraCharts.SwiftPlotSeriesView)
                    ss.ColorArgb = .Color.ToArgb
                    ss.Thickness = .LineStyle.Thickness
                End With
            End If
            For Each p As DevExpress.XtraCharts.SeriesPoint In s.Points
                ss.X.Add(p.NumericalArgument)
                ' Only the first value of each point is kept.
                ss.Y.Add(p.Values(0))
            Next
            SeriesList.Add(ss)
        Next
    End Sub

    ''' <summary>
    ''' New chart series from the kept copies. With AddScenarioName the scenario name is put in
    ''' front of each legend text; with MarkersVisible the points show markers.
    ''' </summary>
    Public Function GetAllSeries(ByVal AddScenarioName As Boolean, ByVal MarkersVisible As Boolean) As List(Of DevExpress.XtraCharts.Series)
        Dim result As New List(Of DevExpress.XtraCharts.Series)
        For Each ss As SavedSeries In SeriesList
            ' Every rebuilt series is a swift plot, whatever view the chart series had when it was
            ' kept.
            Dim s As New DevExpress.XtraCharts.Series(ss.Name, DevExpress.XtraCharts.ViewType.SwiftPlot)
            s.LegendText = ss.LegendText
            ' With scenario name "Base" and legend "Pipe 5" the legend becomes "Base: Pipe 5"; an
            ' empty scenario name leaves the legend as kept.
            If AddScenarioName And ScenarioName <> "" Then s.LegendText = ScenarioName & ": " & ss.LegendText
            s.Tag = ss.Tag
            With CType(s.View, DevExpress.XtraCharts.SwiftPlotSeriesView)
                .Color = Color.FromArgb(ss.ColorArgb)
                .LineStyle.Thickness = ss.Thickness
            End With
            For i As Integer = 0 To ss.X.Count - 1
                s.Points.Add(New DevExpress.XtraCharts.SeriesPoint(ss.X(i), ss.Y(i)))
            Next
            result.Add(s)
        Next
        Return result
    End Function

    Public Function GetProperties() As String
        Dim items As New List(Of String)
        For Each ss As SavedSeries In SeriesList
            Dim f As New List(Of String)
            f.Add(CGraphSet.PackField("Name", ss.Name))
            f.Add(CGraphSet.PackField("LegendText", ss.LegendText))
            f.Add(CGraphSet.PackField("Tag", ss.Tag))
            f.Add(CGraphSet.PackField("Color", ss.ColorArgb))
            f.Add(CGraphSet.PackField("Thickness", ss.Thickness))
            ' Points use the round-trip format with the invariant culture, so each Double is read
            ' back exactly.
            f.Add(CGraphSet.PackField("X", CGraphSet.PackList(ss.X.ConvertAll(Function(v) v.ToString("R", Globalization.CultureInfo.InvariantCulture)))))
            f.Add(CGraphSet.PackField("Y", CGraphSet.PackList(ss.Y.ConvertAll(Function(v) v.ToString("R", Globalization.CultureInfo.InvariantCulture)))))
            ' The series fields are joined here, and PackList and then PackField escape the joined
            ' text again, so each series stays one list item.
            items.Add(String.Join("|", f))
        Next
        Return CGraphSet.PackField("ScenarioFullPath", ScenarioFullPath) & "|" & CGraphSet.PackField("Series", CGraphSet.PackList(items))
    End Function

    ''' <summary>
    ''' The kept series are cleared first, so the text replaces them rather than adding to them.
    ''' </summary>
    Public Sub SetProperties(ByVal s As String)
        Dim d As Dictionary(Of String, String) = CGraphSet.UnpackFields(s)
        SeriesList.Clear()
        ScenarioFullPath = CGraphSet.GetStr(d, "ScenarioFullPath")
        For Each item As String In CGraphSet.UnpackList(CGraphSet.GetStr(d, "Series"))
            Dim f As Dictionary(Of String, String) = CGraphSet.UnpackFields(item)
            Dim ss As New SavedSeries
            ss.Name = CGraphSet.GetStr(f, "Name")
            ss.LegendText = CGraphSet.GetStr(f, "LegendText")
            ss.Tag = CGraphSet.GetStr(f, "Tag")
            ' A missing colour or width falls back to black and 1, the same defaults a new
            ' SavedSeries has.
            ss.ColorArgb = CGraphSet.GetInt(f, "Color", Color.Black.ToArgb)
            ss.Thickness = CGraphSet.GetInt(f, "Thickness", 1)
            For Each v As String In CGraphSet.UnpackList(CGraphSet.GetStr(f, "X"))
                ' Double.Parse raises an exception on a malformed number, unlike the Get helpers,
                ' which fall back to a default.
                ss.X.Add(Double.Parse(v, Globalization.CultureInfo.InvariantCulture))
            Next
            For Each v As String In CGraphSet.UnpackList(CGraphSet.GetStr(f, "Y"))
                ss.Y.Add(Double.Parse(v, Globalization.CultureInfo.InvariantCulture))
            Next
            SeriesList.Add(ss)
        Next
    End Sub

End Class
