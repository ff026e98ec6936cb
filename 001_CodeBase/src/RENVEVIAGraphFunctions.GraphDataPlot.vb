Partial Module RENVEVIAGraphFunctions

    Partial Friend Class RENVEVIAGraphData

        '*** Note: This has to be declared generally for the animation graphs.

        ''' <summary>
        ''' Returns the maximum or minimum data value for a particular graph series (either from the X series, Y series, or 
        ''' Y2 series)  depending upon the specified conditions.
        ''' </summary>
        ''' <param name="MaxMinFlag"></param>
        ''' <param name="IsX"></param>
        ''' <param name="isY2"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function MaximumOrMinimumXValueInAnySeries(ByVal MaxMinFlag As MaxMinEnum, ByVal IsX As Boolean, Optional ByVal isY2 As Boolean = False) As Single

            'NOTE: Only returning for points with data.  Graphs that have all series skipped are deleted.

            Dim MaxMinX As Single

            ' The search is seeded with the opposite extreme, so the first value compared always
            ' replaces it.
            If MaxMinFlag = MaxMinEnum.MaxFlag Then
                MaxMinX = Single.MinValue
            Else
                MaxMinX = Single.MaxValue
            End If

            For Each series As RENVEVIASeries In Me.Series

                ' A Y2 search takes only axis-2 series. A Y1 search skips them. An X search takes
                ' every series.
                If isY2 And series.DisplayAxis <> 2 Then
                    '***Note: This bit of code allows you to find min or max of Y2 series
                    Continue For
                End If

                If IsX = False And isY2 = False And series.DisplayAxis = 2 Then
                    '***Note: This bit of code keeps us from finding the max or min of Y1 if
                    '   it is actually a Y2 series.
                    Continue For
                End If

                Dim val As Single
                val = series.MaxOrMinXOrY(MaxMinFlag, IsX, True)

                If MaxMinFlag = MaxMinEnum.MaxFlag Then
                    If val > MaxMinX Then
                        MaxMinX = val
                    End If
                Else
                    If val < MaxMinX Then
                        MaxMinX = val
                    End If
                End If
            Next

            ' An extreme at or below the GetSpecialOutputFlags(3, False) value falls back to the
            ' same 0 or 1 range.
            If MaxMinX <= GetSpecialOutputFlags(3, False) Then
                If MaxMinFlag = MaxMinEnum.MaxFlag Then
                    MaxMinX = 1
                Else
                    MaxMinX = 0
                End If
            End If

            ' The seed value survives when no series passed the axis filters. The range then falls
            ' back to 0 for min and 1 for max.
            If MaxMinX = CType(If(MaxMinFlag = MaxMinEnum.MaxFlag, Single.MinValue, Single.MaxValue), Single) Then
                If MaxMinFlag = MaxMinEnum.MaxFlag Then
                    MaxMinX = 1
                Else
                    MaxMinX = 0
                End If
            End If

            Return MaxMinX

        End Function

        ''' <summary>
        ''' Reorders the list of series so that the series which are not Design Alert series come first,
        '''  followed by the Design Alert series.
        ''' </summary>
        ''' <remarks>This is called in Plot.</remarks>
        Friend Sub ReorderDesignAlertSeries()

            Dim NewListOfSeries As New List(Of RENVEVIASeries)

            ' Two passes keep the original relative order within the non-Design Alert group and
            ' within the Design Alert group.
            For i As Integer = 0 To 1
                For Each GraphSeries As RENVEVIASeries In Series
                    'First, display the non-Design Alert, and subsequently, the Design Alert

                    If i = 0 And GraphSeries.IsDesignAlertSeries = True Then Continue For
                    If i = 1 And GraphSeries.IsDesignAlertSeries = False Then Continue For

                    NewListOfSeries.Add(GraphSeries)
                Next
            Next

            Series = NewListOfSeries

        End Sub

        Friend Sub ReorderPvSSeries()

            Dim NewList As New List(Of RENVEVIASeries)

            ' Each series is placed at the first pass it matches, and the Contains check stops
            ' later passes from adding it again. Pass 7 appends everything still unplaced, so no
            ' series is dropped. Pass order matters: Composite and Corrected names are claimed
            ' before pass 3, which excludes them.
            For i As Integer = 0 To 7
                For Each series As RENVEVIASeries In Me.Series

                    Dim PlotThisOne As Boolean = False

                    Select Case i
                        Case 0 'System Curve
                            If series.Name.Contains("System Curve") Then PlotThisOne = True
                        Case 1 'Composite Pump Curve
                            If series.Name.Contains("Composite " & PumpTypeText & " Curve") Then PlotThisOne = True
                        Case 2 'Corrected Pump
                            If series.Name.Contains(PumpTypeText & " Curve Corrected") And Not series.Name.Contains("Composite") Then PlotThisOne = True
                        Case 3 'Modified Pump
                            If series.Name.Contains(PumpTypeText & " Curve") And Not series.Name.Contains("Composite") And Not series.Name.Contains("Correct") Then PlotThisOne = True
                        Case 4 'Corrections
                            If series.Name.Contains(PumpTypeText & " Correction") Then PlotThisOne = True
                        Case 5 'POR
                            If series.Name.Contains("POR") Then PlotThisOne = True
                        Case 6 'AOR
                            If series.Name.Contains("AOR") Then PlotThisOne = True
                        Case 7 'Real Points
                            If Not NewList.Contains(series) Then PlotThisOne = True
                    End Select

                    If PlotThisOne Then
                        If Not NewList.Contains(series) Then NewList.Add(series)
                    End If

                Next
            Next

            Series = NewList

        End Sub

        ''' <summary>
        ''' Returns the names of plotted series whose Y values never rise above the
        ''' GetSpecialOutputFlags(4, False) value. Each name is preceded by a new line and "*".
        ''' Returns an empty string when there are none. The listed series are removed from Series.
        ''' </summary>
        Private Function ValidateSeriesData() As String
            'This procedure is a last safeguard against interpreting null data from renvevia.dll as 0s
            '  1. skip all series where the data is all 0. (dialogue information should
            '     be provided that one or more series are empty)

            'If the series data is all 0, skip it
            Dim AllZero As Boolean

            Dim DeleteSeries As New List(Of RENVEVIASeries)

            For Each graphseries As RENVEVIASeries In Series

                If graphseries.PlotSeries = False Then Continue For

                AllZero = True
                ' A series with no Y values keeps AllZero True and is listed.
                For Each d As Single In graphseries.YData
                    If d > GetSpecialOutputFlags(4, False) Then AllZero = False
                Next

                If AllZero = False Then Continue For

                DeleteSeries.Add(graphseries)
            Next

            'Next, populate label with all series to be removed
            Dim AllSeriesRemoved As String

            AllSeriesRemoved = ""

            For Each graphseries As RENVEVIASeries In DeleteSeries
                AllSeriesRemoved = AllSeriesRemoved & vbNewLine & "*" & graphseries.Name
                Series.Remove(graphseries)
            Next

            Return AllSeriesRemoved

        End Function

        Friend Sub Plot(ByRef GraphForm As GraphForm, Optional ByVal AnimationRedraw As Boolean = False, Optional ByVal MultiGraph As Boolean = False)

            Try

                ' Reordering first means Design Alert series are added to the chart after all
                ' others.
                ReorderDesignAlertSeries()

                If GraphInstruction.GraphType = GraphTypeEnum.PumpVsSystemCurve And EnableMisaVoFeatures Then ReorderPvSSeries()

                Dim GRA_Data As DevExpress.XtraCharts.ChartControl = GraphForm.GRA_Data

                ' A full plot starts from an empty chart. A redraw keeps the existing chart series
                ' and refills them in place.
                If AnimationRedraw = False Then

                    GRA_Data.Series.Clear()

                    GraphForm.RemoveSeriesNotShownLabel()

                End If

                Dim IsSeriesLabelVisible As String

                ' Animation redraws skip validation, so the not-shown label is built only on a
                ' full plot.
                If AnimationRedraw Then
                    IsSeriesLabelVisible = ""
                Else
                    IsSeriesLabelVisible = ValidateSeriesData()
                End If

                If IsSeriesLabelVisible <> "" Then
                    Dim Txt As New Windows.Forms.Label

                    If Series.Count > 0 Then
                        Txt.Text = "The following series are not displayed, as they have no solution:" + vbNewLine & IsSeriesLabelVisible
                    Else
                        Txt.Text = "The specified graph has no solution for any of the selected objects. No graph can be displayed."
                    End If
                    AddHandler Txt.MouseDown, AddressOf GraphForm.LabelMouseDown
                    AddHandler Txt.MouseUp, AddressOf GraphForm.LabelMouseUp
                    AddHandler Txt.MouseMove, AddressOf GraphForm.LabelMouseMove
                    Txt.Font = New Drawing.Font(Txt.Font.FontFamily, 10, Drawing.FontStyle.Bold)
                    Txt.ForeColor = Drawing.Color.Red
                    Txt.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                    Txt.AutoSize = True
                    GRA_Data.Controls.Add(Txt)
                    Txt.BringToFront()
                    If MultiGraph Then
                        'Puts the label on the graph in multigraph mode, with a single horizontal translation by the label width,
                        '  along with a slight vertical scroll (the equivalent of plot title height)
                        Txt.Location = New System.Drawing.Point(GRA_Data.Left + Txt.Width, GRA_Data.Top + 25)
                    Else
                        Txt.Location = New System.Drawing.Point(CInt(GRA_Data.Width / 2 - Txt.Width / 2), 150)
                    End If

                End If

                Dim SeriesToPlot As New List(Of DevExpress.XtraCharts.Series)
                Dim SeriesToDisplayAxis2 As New List(Of DevExpress.XtraCharts.Series)

                For Each graphseries As RENVEVIASeries In Series

                    If graphseries.PlotSeries = False Then Continue For

                    Dim NewSeries As DevExpress.XtraCharts.Series = Nothing

                    If AnimationRedraw Then
                        'Selects the series to change and clears existing data.
                        For Each Series As DevExpress.XtraCharts.Series In GRA_Data.Series
                            ' The match key is the ArgumentDataMember set below (name plus units),
                            ' which is only set for animated graph data. A series with no match is
                            ' left as Nothing and skipped.
                            If Series.ArgumentDataMember = graphseries.Name & AddParen(graphseries.ParameterInfo.YUnits, False) Then
                                NewSeries = Series
                                NewSeries.Points.Clear()
                                Exit For
                            End If
                        Next
                    Else 'Not animation
                        NewSeries = FORMGraph.GraphSeriesSwiftNew()
                    End If

                    If NewSeries Is Nothing Then Continue For

                    Try

                        '*** See if any skipping is required
                        Dim WriteEveryX As Integer = 1

                        'Only skip data if the series has > GraphMaxTotalPoints

                        If graphseries.XData.Count > GraphMaxTotalPoints Then WriteEveryX = CInt(Math.Floor(CDbl(graphseries.XData.Count) / GraphMaxTotalPoints) + 1)

                        ' Worked example: with GraphMaxTotalPoints = 1000 and 2500 points,
                        ' WriteEveryX = Floor(2.5) + 1 = 3, so indexes 0, 3, 6, ... are kept,
                        ' giving 834 points. The + 1 keeps the thinned count at or below the
                        ' limit, even at exact multiples such as 2000 points, which gives a stride
                        ' of 3.
                        If WriteEveryX < 1 Then WriteEveryX = 1
                        ' AnySkipped and MaxNumSkipped are never reset here, so they reflect every
                        ' series plotted with this object.
                        If WriteEveryX > 1 Then
                            AnySkipped = True
                            If MaxNumSkipped < WriteEveryX Then MaxNumSkipped = WriteEveryX
                        End If


                        Dim AllPointsNaN As Boolean = False

                        ' YData is read with the XData index, so it must be at least as long as
                        ' XData. If a point fails, the exception is logged and the series is still
                        ' named and added with the points written so far.
                        For g As Integer = 0 To graphseries.XData.Count - 1
                            If g Mod WriteEveryX <> 0 Then Continue For

                            ' Equals is used because NaN = NaN is False, while Single.Equals
                            ' treats two NaNs as equal. AllPointsNaN turns True as soon as one
                            ' kept point has a non-NaN X or Y, so the series is hidden only when
                            ' it stays False.
                            If graphseries.XData(g).Equals(Single.NaN) = False Then AllPointsNaN = True
                            If graphseries.YData(g).Equals(Single.NaN) = False Then AllPointsNaN = True

                            FORMGraph.GraphSeriesAddPoint(NewSeries, graphseries.XData(g), graphseries.YData(g), True)
                        Next

                        'If graph data is all NaN, make the series invisible
                        If Not AllPointsNaN Then NewSeries.Visible = False

                    Catch e As Exception
                        WriteLog(e)
                    End Try

                    NewSeries.Name = graphseries.Name
                    NewSeries.LegendText = graphseries.Name
                    NewSeries.Tag = graphseries.Name

                    If TypeOf Me Is RENVEVIAAnimatedGraphData Then
                        ' This key is what animation redraws match on to find the chart series to
                        ' refill.
                        NewSeries.ArgumentDataMember = NewSeries.Tag & AddParen(graphseries.ParameterInfo.YUnits, False)
                    End If

                    If graphseries.IsDesignAlertSeries Then
                        NewSeries.DataSource = "DA"
                    End If


                    SeriesToPlot.Add(NewSeries)

                    If graphseries.DisplayAxis = 2 Then SeriesToDisplayAxis2.Add(NewSeries)

                Next

                If GraphInstruction.GraphType = GraphTypeEnum.PumpVsSystemCurve Then
                    Dim PumpSysGraphInstruction As RENVEVIAGraphInstruction_PumpvSystem = CType(GraphInstruction, RENVEVIAGraphInstruction_PumpvSystem)

                    ' Interstage bleed curves get no composite series and leave PFARecords
                    ' untouched.
                    If PumpSysGraphInstruction.PumpSysCurveType <> RENVEVIAGraphInstruction_PumpvSystem.PumpSystemCurveTypeEnum.InterstageBleed Then
                        'Adding in the composite series
                        Dim SeriesToAdd As List(Of DevExpress.XtraCharts.Series) = PumpSysGraphInstruction.AORPORProc.FinalizeSeries(PumpSysGraphInstruction.PumpCurveSetByTag)

                        GraphForm.PFARecords.Clear()

                        For Each Series As DevExpress.XtraCharts.Series In SeriesToAdd
                            SeriesToPlot.Add(Series)
                            For i As Integer = 0 To Series.Points.Count - 1
                                ' The stored index is the position in SeriesToPlot, which matches
                                ' the chart's series index only on a full plot, where the chart is
                                ' cleared and then filled from SeriesToPlot. Points whose first
                                ' value is 0 are not recorded.
                                If Series.Points(i).Values(0) <> 0 Then GraphForm.PFARecords.Add(New GraphForm.SeriesAndPointIndex(SeriesToPlot.Count - 1, i, Series.Points(i).Values(0)))
                            Next
                        Next
                    End If

                End If

                ' On a redraw the reused series are already on the chart. Adding them again would
                ' duplicate them.
                If AnimationRedraw = False Then GRA_Data.Series.AddRange(SeriesToPlot.ToArray)

                If SeriesToDisplayAxis2.Count > 0 And AnimationRedraw = False Then

                    ' The secondary axis is created only on a full plot. Redraws keep the axis
                    ' assignment already made.
                    Dim Axis2 As DevExpress.XtraCharts.SwiftPlotDiagramSecondaryAxisY = FORMGraph.GraphAxisY2AddSwift()

                    For Each series As DevExpress.XtraCharts.Series In SeriesToDisplayAxis2
                        CType(series.View, DevExpress.XtraCharts.SwiftPlotSeriesView).AxisY = Axis2
                    Next

                End If

                If AnimationRedraw = False Then

                    GRA_Data.Name = Title

                    GraphForm.GraphHeader.Text = Title
                    GraphForm.GraphAxisX.Title.Text = XTitle
                    ' YTitles needs at least one entry. A second entry titles the secondary axis.
                    GraphForm.GraphAxisY.Title.Text = YTitles(0)
                    If YTitles.Count > 1 Then
                        GraphForm.GraphAxisY2.Title.Text = YTitles(1)
                    End If

                    If GraphInstruction.GraphType = GraphTypeEnum.Profile Then
                        GraphForm.JunctionLabels = New List(Of JunctionLabelData)

                        ' Hashtable enumeration order is not defined, so the label order is not
                        ' tied to structure number.
                        For Each jl As JunctionLabelData In JunctionLabelInfo.Values
                            GraphForm.JunctionLabels.Add(jl)
                        Next
                    End If

                End If
            Catch e As Exception
                WriteLog(e)
            End Try

        End Sub

    End Class

    ''' <summary>
    ''' Holds the animation data: series that stay fixed, plus one series set per time step.
    ''' </summary>
    Friend Class RENVEVIAAnimatedGraphData
        Inherits RENVEVIAGraphData

        'Created by the animation button.  This consists of one series set for each period of time.
        Friend StaticSeries As New List(Of RENVEVIASeries) 'These are present for ALL graphs and are never redrawn
        Friend SeriesByTimestep As New Dictionary(Of Integer, List(Of RENVEVIASeries))
        Friend ParameterInfo As RENVEVIAGraphParameterInfo 'Contains the data for the parameter for which all the data is tabulated

        ''' <summary>
        ''' Sorts the list of graph series for an animation graph so that they are grouped by scenario and by parameter.
        '''  Within a parameter, the regular series come first, then the max, min and steady-state series.
        '''  The Design Alert series are placed at the end of the list.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ReoderAnimationSeries()

            'Object which contains the Scenario Names
            Dim AllSeriesByScenario As New Dictionary(Of String, Dictionary(Of Integer, List(Of RENVEVIASeries)))
            Dim DesignAlertSeries As New List(Of RENVEVIASeries)

            'Put all parameter graphs into a multidimensional data set,
            '  sorted by scenario and parameter ID
            For i As Integer = 0 To 2

                ' Pass 0 creates the scenario buckets. Pass 1 files the regular series by
                ' parameter ID. Pass 2 appends the max, min and steady-state series after them in
                ' the same parameter list and collects the Design Alert series, so each series is
                ' placed exactly once.
                For Each AnimationSeries As RENVEVIASeries In Series

                    ' With more than one scenario, the scenario is the name text before the first
                    ' "-". Otherwise, all series share one bucket.
                    Dim ScenarioName As String = If(CType(Me.GraphInstruction, RENVEVIAGraphInstruction_Standard).TimeStepRangeByScenario.Count > 1, AnimationSeries.Name.Split("-"c)(0).Trim, "OnlyScenario")

                    If i = 0 Then

                        'Do Scenario-specific orderings
                        If AllSeriesByScenario.ContainsKey(ScenarioName) = False Then AllSeriesByScenario.Add(ScenarioName, New Dictionary(Of Integer, List(Of RENVEVIASeries)))

                    ElseIf i = 1 Then

                        ' Any name containing "Max", "Min" or "Steady-State" anywhere is treated
                        ' as an extreme series.
                        If Not AnimationSeries.Name.Contains("Max") AndAlso Not AnimationSeries.Name.Contains("Min") AndAlso Not AnimationSeries.Name.Contains("Steady-State") AndAlso Not AnimationSeries.IsDesignAlertSeries Then

                            If AllSeriesByScenario(ScenarioName).ContainsKey(AnimationSeries.ParameterInfo.ParameterID) Then
                                AllSeriesByScenario(ScenarioName)(AnimationSeries.ParameterInfo.ParameterID).Add(AnimationSeries)
                            Else
                                AllSeriesByScenario(ScenarioName).Add(AnimationSeries.ParameterInfo.ParameterID, New List(Of RENVEVIASeries) From {AnimationSeries})
                            End If

                        End If

                    Else
                        'Grab all of the max, min and steady-state series. The Design Alert series are collected separately
                        If Not AnimationSeries.IsDesignAlertSeries And (AnimationSeries.Name.Contains("Max") Or AnimationSeries.Name.Contains("Min") Or AnimationSeries.Name.Contains("Steady-State")) Then

                            If AllSeriesByScenario(ScenarioName).ContainsKey(AnimationSeries.ParameterInfo.ParameterID) Then
                                AllSeriesByScenario(ScenarioName)(AnimationSeries.ParameterInfo.ParameterID).Add(AnimationSeries)
                            Else
                                AllSeriesByScenario(ScenarioName).Add(AnimationSeries.ParameterInfo.ParameterID, New List(Of RENVEVIASeries) From {AnimationSeries})
                            End If

                        ElseIf AnimationSeries.IsDesignAlertSeries Then

                            DesignAlertSeries.Add(AnimationSeries)

                        End If
                    End If
                Next
            Next

            Dim ReorderedList As New List(Of RENVEVIASeries)

            For Each ScenarioName As String In AllSeriesByScenario.Keys
                For Each Key As Integer In AllSeriesByScenario(ScenarioName).Keys
                    For Each AnimationSeries As RENVEVIASeries In AllSeriesByScenario(ScenarioName)(Key)
                        ReorderedList.Add(AnimationSeries)
                    Next
                Next
            Next

            For Each AnimationSeries As RENVEVIASeries In DesignAlertSeries
                ReorderedList.Add(AnimationSeries)
            Next

            Series = ReorderedList

        End Sub

        ''' <summary>
        ''' Time step 0 is a full plot including the static series. Any other step refills the
        ''' existing chart series. A negative step plots nothing. A step of 0 or more must be a key
        ''' of SeriesByTimestep.
        ''' </summary>
        Friend Overloads Sub Plot(ByVal GraphForm As GraphForm, ByVal TimeStep As Integer)

            'Updates the graph with new data
            Dim AnimationRedraw As Boolean = (TimeStep <> 0)

            ' Series is rebuilt on every call, so earlier time steps do not accumulate.
            Series.Clear()

            If TimeStep = 0 Then
                ' Static series are added only at step 0. Later redraws refill only the chart
                ' series they match, so the static ones stay as first drawn.
                Series.AddRange(StaticSeries)
            End If

            If TimeStep >= 0 Then
                Series.AddRange(SeriesByTimestep(TimeStep))
            End If

            'Resorts the graph series so that they are grouped by scenario and parameter
            ReoderAnimationSeries()

            'Call the model to re-plot the graph.
            Plot(GraphForm, AnimationRedraw, False)

        End Sub

    End Class

End Module
