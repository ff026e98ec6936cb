Option Strict Off
Option Explicit On


''' <summary>
''' Shared state of the graph windows: the graph list folders, the status and guide windows used
''' while graphs are built, the graph icons, the default pump-curve series styles and the
''' operating-region processor for pump versus system graphs.
''' </summary>
Friend Module Graph

    ''' <summary>
    ''' Folders of the graph list, keyed by folder name. The default folder has the key "", from
    ''' the start on.
    ''' </summary>
    Public CurrentGraphGroups As New Dictionary(Of String, CGraphGroup) From {{"", New CGraphGroup("") With {.DisplayName = "My Graphs"}}}

    ''' <summary>
    ''' Status window shown while a graph is generated; its cancel button stops the run.
    ''' </summary>
    Public FormGraphCancel As New GraphCancel

    Public FormGraphGuide As GuideFormGraph

    ''' <summary>
    ''' Style of the last annotation edited, used for the next new annotation.
    ''' </summary>
    Public LastAnnotation As New CGraphSetFormat.Annotation("")

    ''' <summary>
    ''' Default line styles of the pump versus system series, by legend key (System, Composite,
    ''' AOR, POR).
    ''' </summary>
    Public DefaultSeriesByKey As New List(Of SeriesByKey)

    ''' <summary>
    ''' Pipes and junctions selected on the workspace when a graph is made from the workspace.
    ''' </summary>
    Public SelectedWSPipeInletTags As Integer() = {}
    Public SelectedWSPipeOutletTags As Integer() = {}
    Public SelectedWSJunctionTags As Integer() = {}

    ''' <summary>
    ''' Graph icons: one icon per graph type (0 to 10) and the folder icon (11), in three sets.
    ''' A graph type's icon index is its type plus the offset of the set: not loaded, loaded in a
    ''' tab, loaded and changed.
    ''' </summary>
    Public Const GraphIconsUnloaded As Integer = 0
    Public Const GraphIconsloaded As Integer = 12
    Public Const GraphIconsChanged As Integer = 24

    ''' <summary>Zero and one as Single, for the pump curve calls that take Single arguments.</summary>
    Public Const ZERO_DOUBLE_SINGLE As Single = 0.0F
    Public Const ONECONSTANT_SINGLE As Single = 1.0F

    Private mGraphIcons As ImageList
    Private mFormatIndex As Integer = 0

    ''' <summary>
    ''' Which transient plot a graph's animation redraws at each step (GraphForm.PlotType).
    ''' </summary>
    Friend Enum PlotTypeEnum
        PlotTypeNone = 0
        PlotTypeProfile = 1
        PlotTypeGradeline = 2
    End Enum

    Friend Enum AnimationTypes
        no_animation = 0
        output_file = 1
        solver_results = 2
    End Enum

    Public ReadOnly Property GraphIcons As ImageList
        Get
            If mGraphIcons Is Nothing Then mGraphIcons = BuildGraphIcons()
            Return mGraphIcons
        End Get
    End Property

    ''' <summary>
    ''' Draws the icon sets plainly: a graph type's icon is a small chart frame with a line, the
    ''' folder a tab-topped box. Loaded icons are drawn green, changed icons orange.
    ''' </summary>
    Private Function BuildGraphIcons() As ImageList
        Dim il As New ImageList
        il.ColorDepth = ColorDepth.Depth32Bit
        il.ImageSize = New Size(16, 16)
        Dim setColors As Color() = {Color.SteelBlue, GraphHighlightcolor, GraphHighlightcolorEditNew}
        For Each c As Color In setColors
            For typeIndex As Integer = 0 To 11
                Dim bmp As New Bitmap(16, 16)
                Using g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
                    g.Clear(Color.Transparent)
                    Using p As New Pen(c, 1)
                        If typeIndex = 11 Then
                            g.FillRectangle(New SolidBrush(Color.Khaki), 1, 4, 14, 10)
                            g.DrawRectangle(p, 1, 4, 14, 10)
                            g.DrawLine(p, 1, 4, 5, 2)
                            g.DrawLine(p, 5, 2, 8, 4)
                        Else
                            g.DrawRectangle(p, 1, 1, 13, 13)
                            ' The line's slope differs by graph type so the types can be told apart.
                            g.DrawLine(p, 3, 12, 12, 12 - typeIndex)
                        End If
                    End Using
                End Using
                il.Images.Add(bmp)
            Next
        Next
        Return il
    End Function

    ''' <summary>
    ''' Speed ratio (1 = full speed) a pump ran at in the solution: the solved steady speed, or,
    ''' before a solution, its specified speed. With ForceActualSpeed False a pump that is not
    ''' controlling its speed counts as running at its specified speed.
    ''' </summary>
    Public Function GetPumpSpeed(ByVal JctIndex As Integer, Optional ByVal ForceActualSpeed As Boolean = True) As Single
        If JctIndex <= 0 OrElse JctIndex > UBound(JctObj) OrElse JctObj(JctIndex) Is Nothing OrElse JctObj(JctIndex).JPump Is Nothing Then Return 1
        With JctObj(JctIndex).JPump
            If (ForceActualSpeed Or .IsPumpControlling) And .SteadySpeed > 0 Then Return .SteadySpeed
            If .Speed > 0 Then Return .Speed
        End With
        Return 1
    End Function

    ''' <summary>
    ''' Makes the graph the active graph window (FORMGraph).
    ''' </summary>
    Public Sub SetGraphForm(ByVal gf As GraphForm)
        If gf Is Nothing Then Exit Sub
        FORMGraph = gf
    End Sub

    ''' <summary>
    ''' Makes the graph the one the formatting windows work on (FORMGraphChild).
    ''' </summary>
    Public Sub SetGraphFormChild(ByVal gf As GraphForm)
        If gf Is Nothing Then Exit Sub
        FORMGraphChild = gf
    End Sub

    ''' <summary>
    ''' Next unused format index for a graph of a multi-graph set.
    ''' </summary>
    Public Function FormatIndexGetNext() As Integer
        mFormatIndex += 1
        Return mFormatIndex
    End Function

    ''' <summary>
    ''' Line style of one series kind, found by its legend key.
    ''' </summary>
    Friend Class SeriesByKey
        Public Property Key As String
        Public Property LineColor As Color
        Public Property LineThick As Integer
        Public Property LineDashStyle As DevExpress.XtraCharts.DashStyle

        Public Sub New(ByVal Key As String, ByVal LineColor As Color, ByVal LineThick As Integer, ByVal LineDashStyle As DevExpress.XtraCharts.DashStyle)
            Me.Key = Key
            Me.LineColor = LineColor
            Me.LineThick = LineThick
            Me.LineDashStyle = LineDashStyle
        End Sub
    End Class

    ''' <summary>
    ''' Builds the allowable (AOR) and preferred (POR) operating region lines of pumps on a pump
    ''' versus system graph. Each pump curve drawn (per pump, speed and corrected or not) is
    ''' registered with AddPump, its points are passed in as they are plotted, and FinalizePoints
    ''' finds the head on the curve at each region limit flow. FinalizeSeries then joins the limit
    ''' points of the speeds drawn into one line per limit, labelled "J:AOR Lower" and so on.
    ''' </summary>
    Friend Class AORPORProcessor

        Friend Enum PumpSpeedEnum
            None = 0
            FullSpeed = 1
            MinSpeed = 2
        End Enum

        Private Class CurveData
            Public JctIndex As Integer
            Public Speed As PumpSpeedEnum
            Public Corrected As Boolean
            Public Flows As New List(Of Single)
            Public Heads As New List(Of Single)
            ' Region limit flows in graph flow units; 0 or less means not given.
            Public AORLow As Single
            Public AORHigh As Single
            Public PORLow As Single
            Public PORHigh As Single
            ' Limit points found on the curve: key "AOR Lower" etc., value (flow, head).
            Public Limits As New Dictionary(Of String, PointF)
        End Class

        Private Curves As New Dictionary(Of String, CurveData)

        Private Shared Function CurveKey(ByVal JctIndex As Integer, ByVal Speed As PumpSpeedEnum, ByVal Corrected As Boolean) As String
            Return JctIndex & "|" & CInt(Speed) & "|" & Corrected
        End Function

        Public Sub Clear()
            Curves.Clear()
        End Sub

        ''' <summary>
        ''' Registers a pump curve. The AOR limits come from the pump's AOR flows (minimum speed
        ''' limits for a minimum-speed curve), the POR limits from its POR percentages of the best
        ''' efficiency flow scaled by the speed ratio. All are converted to the graph flow units.
        ''' </summary>
        Public Sub AddPump(ByVal JctIndex As Integer, ByVal Speed As PumpSpeedEnum, ByVal Corrected As Boolean, ByVal FlowUnits As String, Optional ByVal FlowType As Integer = 0, Optional ByVal SpeedRatio As Single = 1)
            Dim cd As New CurveData
            cd.JctIndex = JctIndex
            cd.Speed = Speed
            cd.Corrected = Corrected

            If JctIndex > 0 AndAlso JctIndex <= UBound(JctObj) AndAlso JctObj(JctIndex) IsNot Nothing AndAlso JctObj(JctIndex).JPump IsNot Nothing Then
                With JctObj(JctIndex).JPump
                    If .AORFlowUnits <> "" And .AORFlowUnits <> "None" Then
                        Dim f As Single = Convert_To_CFS(.AORFlowUnits) * Convert_From_CFS(FlowUnits)
                        If Speed = PumpSpeedEnum.MinSpeed Then
                            cd.AORLow = .AORLowFlowMinSpeed * f
                            cd.AORHigh = .AORHighFlowMinSpeed * f
                        Else
                            cd.AORLow = .AORLowFlowFullSpeed * f
                            cd.AORHigh = .AORHighFlowFullSpeed * f
                        End If
                    End If
                    If .PORSourceType >= 0 And .BEP_Flow > 0 Then
                        Dim bep As Single = .BEP_Flow * Convert_From_CFS(FlowUnits) * SpeedRatio
                        If .PORLower > 0 Then cd.PORLow = bep * .PORLower / 100
                        If .PORUpper > 0 Then cd.PORHigh = bep * .PORUpper / 100
                    End If
                End With
            End If

            Curves(CurveKey(JctIndex, Speed, Corrected)) = cd
        End Sub

        ''' <summary>
        ''' Takes the newest point of the series as the next point of the pump curve.
        ''' </summary>
        Public Sub ProcessPoints(ByVal JctIndex As Integer, ByVal s As DevExpress.XtraCharts.Series, ByVal Speed As PumpSpeedEnum, ByVal Corrected As Boolean)
            Dim cd As CurveData = Nothing
            If s Is Nothing OrElse s.Points.Count = 0 Then Exit Sub
            If Not Curves.TryGetValue(CurveKey(JctIndex, Speed, Corrected), cd) Then Exit Sub
            Dim p As DevExpress.XtraCharts.SeriesPoint = s.Points(s.Points.Count - 1)
            cd.Flows.Add(CSng(p.NumericalArgument))
            cd.Heads.Add(CSng(p.Values(0)))
        End Sub

        ''' <summary>
        ''' Takes the whole pump curve at once (flows and heads in graph units).
        ''' </summary>
        Public Sub ProcessPoints(ByVal JctIndex As Integer, ByVal Flows As List(Of Single), ByVal Heads As List(Of Single), ByVal Speed As PumpSpeedEnum, ByVal Corrected As Boolean)
            Dim cd As CurveData = Nothing
            If Flows Is Nothing Or Heads Is Nothing Then Exit Sub
            If Not Curves.TryGetValue(CurveKey(JctIndex, Speed, Corrected), cd) Then Exit Sub
            cd.Flows.Clear()
            cd.Heads.Clear()
            For i As Integer = 0 To Math.Min(Flows.Count, Heads.Count) - 1
                cd.Flows.Add(Flows(i))
                cd.Heads.Add(Heads(i))
            Next
        End Sub

        ''' <summary>
        ''' Finds the head on the curve at each region limit flow, by straight-line interpolation
        ''' between the curve points around it. A limit outside the curve's flow range is dropped.
        ''' </summary>
        Public Sub FinalizePoints(ByVal JctIndex As Integer, ByVal Speed As PumpSpeedEnum, ByVal Corrected As Boolean)
            Dim cd As CurveData = Nothing
            If Not Curves.TryGetValue(CurveKey(JctIndex, Speed, Corrected), cd) Then Exit Sub
            cd.Limits.Clear()
            AddLimit(cd, "AOR Lower", cd.AORLow)
            AddLimit(cd, "AOR Upper", cd.AORHigh)
            AddLimit(cd, "POR Lower", cd.PORLow)
            AddLimit(cd, "POR Upper", cd.PORHigh)
        End Sub

        Private Shared Sub AddLimit(ByVal cd As CurveData, ByVal Name As String, ByVal Flow As Single)
            If Flow <= 0 Then Exit Sub
            For i As Integer = 1 To cd.Flows.Count - 1
                Dim q1 As Single = cd.Flows(i - 1), q2 As Single = cd.Flows(i)
                If (Flow >= q1 And Flow <= q2) Or (Flow <= q1 And Flow >= q2) Then
                    Dim h As Single
                    If q2 = q1 Then
                        h = cd.Heads(i)
                    Else
                        h = cd.Heads(i - 1) + (cd.Heads(i) - cd.Heads(i - 1)) * (Flow - q1) / (q2 - q1)
                    End If
                    cd.Limits(Name) = New PointF(Flow, h)
                    Exit Sub
                End If
            Next
        End Sub

        ''' <summary>
        ''' One series per pump and region limit for the pumps listed. The limit points of the
        ''' pump's curves (speeds, corrected or not) are joined in flow order; a limit found on one
        ''' curve only is drawn as a vertical line from zero head up to the curve.
        ''' </summary>
        Public Function FinalizeSeries(ByVal Pumps As List(Of GraphMultiPump)) As List(Of DevExpress.XtraCharts.Series)
            Dim JctIndices As New List(Of Integer)
            If Pumps IsNot Nothing Then
                For Each p As GraphMultiPump In Pumps
                    If p.index > 0 AndAlso Not JctIndices.Contains(p.index) Then JctIndices.Add(p.index)
                Next
            End If
            Return BuildSeries(JctIndices)
        End Function

        ''' <summary>
        ''' The same for the pumps of a pump versus system instruction, keyed by pump tag.
        ''' </summary>
        Public Function FinalizeSeries(ByVal PumpCurveSetByTag As Dictionary(Of Integer, RENVEVIAGraphFunctions.RENVEVIAGraphInstruction_PumpvSystem.PumpSystemCurveSeriesSet)) As List(Of DevExpress.XtraCharts.Series)
            Dim JctIndices As New List(Of Integer)
            If PumpCurveSetByTag IsNot Nothing Then
                For Each tag As Integer In PumpCurveSetByTag.Keys
                    Dim idx As Integer = JctIndexFromTag(tag)
                    If idx > 0 AndAlso Not JctIndices.Contains(idx) Then JctIndices.Add(idx)
                Next
            End If
            Return BuildSeries(JctIndices)
        End Function

        Private Function BuildSeries(ByVal JctIndices As List(Of Integer)) As List(Of DevExpress.XtraCharts.Series)
            Dim result As New List(Of DevExpress.XtraCharts.Series)
            Dim limitNames As String() = {"AOR Lower", "AOR Upper", "POR Lower", "POR Upper"}

            For Each jct As Integer In JctIndices
                For Each limitName As String In limitNames
                    Dim pts As New SortedDictionary(Of Single, Single)
                    For Each cd As CurveData In Curves.Values
                        If cd.JctIndex <> jct Then Continue For
                        If cd.Limits.ContainsKey(limitName) Then
                            Dim pt As PointF = cd.Limits(limitName)
                            If Not pts.ContainsKey(pt.X) Then pts.Add(pt.X, pt.Y)
                        End If
                    Next
                    If pts.Count = 0 Then Continue For

                    Dim s As New DevExpress.XtraCharts.Series(JctObj(jct).Number & ":" & limitName, DevExpress.XtraCharts.ViewType.SwiftPlot)
                    s.LegendText = JctObj(jct).Number & ":" & limitName
                    If pts.Count = 1 Then
                        s.Points.Add(New DevExpress.XtraCharts.SeriesPoint(pts.Keys(0), 0))
                    End If
                    For Each kv As KeyValuePair(Of Single, Single) In pts
                        s.Points.Add(New DevExpress.XtraCharts.SeriesPoint(kv.Key, kv.Value))
                    Next

                    ' The line takes the default style of its region kind.
                    Dim styleKey As String = limitName.Substring(0, 3)
                    For Each sk As SeriesByKey In DefaultSeriesByKey
                        If sk.Key = styleKey AndAlso TypeOf s.View Is DevExpress.XtraCharts.SwiftPlotSeriesView Then
                            With CType(s.View, DevExpress.XtraCharts.SwiftPlotSeriesView)
                                .Color = sk.LineColor
                                .LineStyle.Thickness = sk.LineThick
                                .LineStyle.DashStyle = sk.LineDashStyle
                            End With
                        End If
                    Next
                    result.Add(s)
                Next
            Next
            Return result
        End Function

    End Class

End Module
