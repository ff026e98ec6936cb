' Builds the pump-versus-system curve chart. It first validates the flow-range inputs, then takes
' one of two paths. When EnableMisaVoFeatures is on, it collects lists of series from the single-
' or multiple-pump drawing routines, gives each series a sort key made from its legend text, and
' adds them to FORMGraph in key order, moving some onto a secondary Y axis. When the flag is off,
' it calls the older DrawSinglePumpSystemCurve or DrawMultiplePumpSystemCurve routines. On both
' paths CurveExplanationString is reset first and handed to FORMGraph.GenerationDetails near the
' end. When the automatic flow range is chosen, the show-all handler runs last.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.String
Imports DevExpress.XtraCharts
Imports VB = Microsoft.VisualBasic

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ErrorFlag is passed by reference. This routine sets it only when validation fails, and
    ''' otherwise passes it unchanged to each drawing call without checking it afterwards.
    ''' </summary>
    Private Sub DrawPumpSystemCurve(ByRef ErrorFlag As Boolean)
        '---------------------------------------------------------------------------------------------------
        '	DESCRIPTION:	
        '   This is the handler for the Graph button.  From this routine all the 
        '   possible graphing options are started.
        '   The Data Point combo box has been added for a customer.  Normally, this should be hidden since the
        '   guidance is to always use the full 31 data points.  Due to user request, it has been populated with items so it can be shown if necessary
        '---------------------------------------------------------------------------------------------------
        Dim ErrorMessage As String = ""
        Dim nOrder As Integer = 1

        Dim FoundDefaultPump As Boolean = False
        Dim showCorrected As Boolean = False

        ' Checks run in order and only the first failure is reported. A single-pump curve (index
        ' 0) with no pump selected gets no message at all, so drawing still goes ahead.
        If cmb_PvSCurveType.SelectedIndex > 0 And chklst_PvSMultiplePumps.CheckedItems.Count = 0 Then
            ErrorMessage = "No compressor/fans selected. Cannot create graph."
        ElseIf cmb_PvSCurveType.SelectedIndex = 0 And lst_PvSSinglePumps.SelectedIndex = -1 Then
            '---------------------------------------------------------------------------------------------------
            ' Skip the remainder of the validation
            '---------------------------------------------------------------------------------------------------

        ElseIf Len(cmb_PvSDataPoints.Text) = 0 Then
            ErrorMessage = "Please specify number of data points."

        ElseIf Len(txt_PvSFlowStart.Text) = 0 Then
            ErrorMessage = "Please specify starting flow rate."

        ElseIf Len(txt_PvSFlowEnd.Text) = 0 Then
            ErrorMessage = "Please specify ending flow rate."

        ElseIf CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False) >= CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False) Then
            ErrorMessage = "Ending flow must be greater than starting flow."


        End If

        ' Returning here leaves SystemCurveValveStateChangesAllowed, CurveExplanationString and
        ' the chart exactly as they were before the call.
        If Len(ErrorMessage) > 0 Then
            ErrorFlag = True
            MsgBoxtoErrorMsg(ErrorMessage, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        ' The checkbox is copied into the shared field before any drawing call runs.
        SystemCurveValveStateChangesAllowed = CommonControls.IsCheckBoxChecked(chk_PvSValveStateChanges)


        ' Cleared so that later appends, including the pump station block below, start from an
        ' empty string on every run.
        CurveExplanationString = ""


        If (EnableMisaVoFeatures) Then
            ' The code below is a complete replacement, significantly more efficient, and
            ' I think mush more readable.
            ' One obstacle that existed previously could have caused problems:  "Uncorrected" and "Corrected", the descriptive suffixes on most
            ' Results series, contain the letter "x", so using "x" as a delimiter could cause undesired results.
        End If

        If EnableMisaVoFeatures Then

            Dim seriesGroups As New List(Of List(Of Series))
            Dim singlePump As GraphMultiPump
            Dim selectedPump As GraphMultiPump

            ' AORPORProc is emptied before any drawing call, and its FinalizeSeries result is
            ' added after all of them, so its output reflects only this run.
            AORPORProc.Clear()

            ' Any index other than 0, 1 or 2 adds no groups, leaving the chart with no new series.
            Select Case cmb_PvSCurveType.SelectedIndex

                Case 0
                    ' Only the first selected pump is used. Its showCatalog and showCorrected
                    ' flags decide which variants every following call draws.
                    singlePump = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)(0)
                    FoundDefaultPump = singlePump.showCatalog
                    showCorrected = singlePump.showCorrected
                    seriesGroups.Add(DrawSinglePumpSystemCurveOnlySystem(FoundDefaultPump, showCorrected, ErrorFlag))
                    ' PumpSpeedEnum.None gives the base pump curve. Full-speed and minimum-speed
                    ' curves are added only when the pump's own flags ask for them.
                    seriesGroups.Add(DrawSinglePumpSystemCurveOnlyPumpComp(FoundDefaultPump, showCorrected, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.None))
                    seriesGroups.Add(DrawSinglePumpSystemCurveOnlyEfficiency(ErrorFlag))
                    If singlePump.showFull Then
                        seriesGroups.Add(DrawSinglePumpSystemCurveOnlyPumpComp(FoundDefaultPump, showCorrected, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed))
                    End If
                    If singlePump.ShowMin Then
                        seriesGroups.Add(DrawSinglePumpSystemCurveOnlyPumpComp(FoundDefaultPump, showCorrected, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed))
                    End If
                    seriesGroups.Add(AORPORProc.FinalizeSeries(tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)))

                Case 1, 2
                    ' This branches on PumpCalcList.Count, not on the checked list. A count of
                    ' zero adds nothing.
                    Select Case PumpCalcList.Count
                        Case Is > 1
                            seriesGroups.Add(DrawMultiplePumpSystemCurveOnlySystem(FoundDefaultPump, showCorrected, ErrorFlag))
                            ' The system call above still receives False for both flags at this
                            ' point. The composite curve takes its flags from CompositeItem
                            ' instead.
                            seriesGroups.Add(DrawMultiplePumpSystemCurveOnlyPumpComp(CompositeItem.showCatalog, CompositeItem.showCorrected, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.None))
                            ' Each flag is raised if any individual pump asks for that variant.
                            ' The raised showCorrected also switches on the pump station dump
                            ' further down.
                            If AreAnyIndividualPumpsShown(True) Then
                                showCorrected = True
                            End If
                            If AreAnyIndividualPumpsShown(False) Then
                                FoundDefaultPump = True
                            End If
                            If FoundDefaultPump Or showCorrected Then
                                seriesGroups.Add(DrawMultiplePumpSystemCurveOnlyPumpsIndividual(FoundDefaultPump, showCorrected, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.None))
                            End If
                            seriesGroups.Add(DrawMultiplePumpSystemCurveOnlyEfficiency(ErrorFlag))
                            If AreAnyFullSpeedPumpsShown() Then
                                seriesGroups.Add(DrawMultiplePumpSystemCurveOnlyPumpsIndividual(FoundDefaultPump, showCorrected, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed))
                            End If
                            If AreAnyMinSpeedPumpsShown() Then
                                seriesGroups.Add(DrawMultiplePumpSystemCurveOnlyPumpsIndividual(FoundDefaultPump, showCorrected, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed))
                            End If
                            ' Multiple pumps finalize over the checked pumps; the single-pump
                            ' branches use the selected pump instead.
                            seriesGroups.Add(AORPORProc.FinalizeSeries(tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Checked, True)))

                        Case 1
                            selectedPump = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, True)(0)
                            FoundDefaultPump = selectedPump.showCatalog
                            showCorrected = selectedPump.showCorrected
                            seriesGroups.Add(DrawSinglePumpSystemCurveOnlySystem(FoundDefaultPump, showCorrected, ErrorFlag))
                            seriesGroups.Add(DrawSinglePumpSystemCurveOnlyPumpComp(FoundDefaultPump, showCorrected, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.None))
                            seriesGroups.Add(DrawSinglePumpSystemCurveOnlyEfficiency(ErrorFlag))
                            If selectedPump.showFull Then
                                seriesGroups.Add(DrawSinglePumpSystemCurveOnlyPumpComp(FoundDefaultPump, showCorrected, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed))
                            End If
                            If selectedPump.ShowMin Then
                                seriesGroups.Add(DrawSinglePumpSystemCurveOnlyPumpComp(FoundDefaultPump, showCorrected, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed))
                            End If
                            seriesGroups.Add(AORPORProc.FinalizeSeries(tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)))

                    End Select

            End Select

            ' Series are added to the chart in ascending key order, so the prefixes below set the
            ' drawing and legend order. SortedDictionary.Add throws ArgumentException if two
            ' series produce the same key.
            Dim sortedSeries As New SortedDictionary(Of String, Series)
            Dim legendParts As String()
            Dim pumpName As String

            For Each seriesList As List(Of Series) In seriesGroups
                If seriesList IsNot Nothing Then
                    For Each oneSeries As Series In seriesList
                        ' The split is taken before the replacement. The parts keep the original
                        ' "Uncorrected" wording, while the key and the legend shown on the chart
                        ' get "A" in its place.
                        legendParts = oneSeries.LegendText.Split(":"c)
                        oneSeries.LegendText = oneSeries.LegendText.Replace("Uncorrected", "A")

                        ' Fixed prefixes place system curves ("A") ahead of the composite ("B"),
                        ' the pump curves ("C…"), POR ("P"), AOR ("Q"), efficiency ("WA") and "X"
                        ' ("Z"). Option Compare Text makes these Case matches case-insensitive.
                        Select Case legendParts(0).ToUpper().Trim()
                            Case "SYSTEM"
                                sortedSeries.Add("A" & oneSeries.LegendText, oneSeries)
                            Case "COMPOSITE"
                                sortedSeries.Add("B" & oneSeries.LegendText, oneSeries)
                            Case "X"
                                sortedSeries.Add("Z" & oneSeries.LegendText, oneSeries)
                            Case "PUMPCORRECTIONLOSS"
                                sortedSeries.Add("CE" & oneSeries.LegendText, oneSeries)
                            Case Else
                                ' Worked example: the legend "3:Pump A:Corrected" splits into "3",
                                ' "Pump A" and "Corrected". That gives pumpName "Pump ACorrected",
                                ' and because "3" is numeric the series is keyed "CAPump
                                ' ACorrectedX3:Pump A:Corrected".
                                If legendParts.Length < 2 Then
                                    pumpName = legendParts(0)
                                Else
                                    pumpName = legendParts(1)
                                End If
                                If legendParts.Length > 2 Then
                                    pumpName &= legendParts(2)
                                End If

                                ' The tests run top to bottom and the first match wins. A legend
                                ' containing both "AOR" and "MIN" is keyed with "Q", not "CB". The
                                ' AOR and POR tests use String.Contains without uppercasing, so
                                ' they are case-sensitive.
                                If IsNumeric(legendParts(0)) Then
                                    If oneSeries.LegendText.Contains("AOR") Then
                                        sortedSeries.Add("Q" & pumpName & oneSeries.LegendText, oneSeries)
                                    ElseIf oneSeries.LegendText.Contains("POR") Then
                                        sortedSeries.Add("P" & pumpName & oneSeries.LegendText, oneSeries)
                                    ElseIf pumpName.ToUpper().Contains("CORRECTED") And Not pumpName.ToUpper().Contains("UNCORRECTED") Then
                                        sortedSeries.Add("CA" & pumpName & "X" & oneSeries.LegendText, oneSeries)
                                    ElseIf oneSeries.LegendText.ToUpper().Contains("MIN") Then
                                        sortedSeries.Add("CB" & pumpName & oneSeries.LegendText, oneSeries)
                                    ElseIf oneSeries.LegendText.ToUpper().Contains("FULL") Then
                                        sortedSeries.Add("CC" & pumpName & oneSeries.LegendText, oneSeries)
                                    ElseIf pumpName.ToUpper().Contains("UNCORRECTED") Then
                                        sortedSeries.Add("CD" & pumpName & "X" & oneSeries.LegendText, oneSeries)
                                    ElseIf oneSeries.LegendText.ToUpper().Contains("PUMPCORRECTION") Then
                                        sortedSeries.Add("CE" & pumpName & "X" & oneSeries.LegendText, oneSeries)
                                    ElseIf oneSeries.LegendText.ToUpper().Contains("EFFICIENCY") Then
                                        sortedSeries.Add("WA" & pumpName & "X" & oneSeries.LegendText, oneSeries)
                                    Else
                                        sortedSeries.Add("ZZZZZ" & pumpName & oneSeries.LegendText, oneSeries)
                                    End If
                                Else
                                    ' A non-numeric first part becomes its own prefix, so such a
                                    ' series sorts by its own name among the fixed prefixes.
                                    sortedSeries.Add(legendParts(0) & oneSeries.LegendText, oneSeries)
                                End If
                        End Select
                    Next
                End If
            Next

            ' The series just added is always the last one, at index Count - 1.
            For Each seriesKey As String In sortedSeries.Keys
                FORMGraph.GRA_Data.Series.Add(sortedSeries(seriesKey))
                ' Option Compare Text makes this = test case-insensitive, so it matches a series
                ' whose whole legend text was "X" or "x". Any key containing EFFICIENCY, such as
                ' the "WA" keys, also goes to the secondary axis. CType throws
                ' InvalidCastException if the view is not a SwiftPlotSeriesView.
                If seriesKey = "ZX" Then
                    CType(FORMGraph.GRA_Data.Series(FORMGraph.GRA_Data.Series.Count - 1).View, SwiftPlotSeriesView).AxisY = CType(FORMGraph.GraphAxisY2AddSwift(), SwiftPlotDiagramAxisYBase)
                ElseIf seriesKey.ToUpper().Contains("EFFICIENCY") Then
                    CType(FORMGraph.GRA_Data.Series(FORMGraph.GRA_Data.Series.Count - 1).View, SwiftPlotSeriesView).AxisY = CType(FORMGraph.GraphAxisY2AddSwift(), SwiftPlotDiagramAxisYBase)
                End If
            Next

            Dim lineText As String
            Dim iPoint As Integer

            ' showCorrected may come from the selected pump's flag or from the individual-pump
            ' check in the multiple-pump branch. The dump is skipped when EXE_Mode is set.
            If showCorrected And Not EXE_Mode Then
                For Each station As PumpStationClass In PumpStationInfo
                    ' The header is written for every station, but the detail lines only for
                    ' stations whose PumpJctIndex is above zero.
                    lineText = "*** Pump Station Info ***"
                    CurveExplanationString = CurveExplanationString & vbCrLf & lineText
                    If station.PumpJctIndex > 0 Then
                        With station
                            lineText = "Pump J" & JctObj(.PumpJctIndex).Number.ToString() & "(" & .PumpJctIndex.ToString() & ") in group " & JctObj(.PumpJctIndex).JPump.PipingGroup
                            CurveExplanationString = CurveExplanationString & vbCrLf & lineText
                            lineText = "Inlet junction J" & JctObj(.InletJctIndex).Number.ToString() & "(" & .InletJctIndex.ToString()
                            lineText = lineText & "), Outlet junction J" & JctObj(.OutletJctIndex).Number.ToString() & "(" & .OutletJctIndex.ToString() & ")"
                            CurveExplanationString = CurveExplanationString & vbCrLf & lineText
                            lineText = "Flow (graph units), Piping dH (feet), dEGL (feet), System dH (feet)"
                            CurveExplanationString = CurveExplanationString & vbCrLf & lineText
                            ' Rows are 1-based. A NumFlowPoints of zero writes only the column
                            ' heading.
                            For iPoint = 1 To .NumFlowPoints
                                lineText = .FlowPoint(iPoint).ToString()
                                lineText = lineText & ", " & .PipingdH(iPoint).ToString()
                                lineText = lineText & ", " & .dEGL(iPoint).ToString()
                                lineText = lineText & ", " & .SystemdH(iPoint).ToString()
                                CurveExplanationString = CurveExplanationString & vbCrLf & lineText
                            Next
                            lineText = "mdot (lbm/sec), dP (psid)"
                            CurveExplanationString = CurveExplanationString & vbCrLf & lineText
                            With .PumpStationPipingdP
                                ' Only column 1 of YValue is written beside each XValue.
                                For iPoint = 1 To .NumDataPoints
                                    lineText = .XValue(iPoint).ToString()
                                    lineText = lineText & ", " & .YValue(iPoint, 1).ToString()
                                    CurveExplanationString = CurveExplanationString & vbCrLf & lineText
                                Next
                            End With
                            ' The extra line break separates one station's block from the next.
                            CurveExplanationString &= vbCrLf
                        End With
                    End If
                Next
            End If

            ' The legend and labels are set only after every series has been added to the chart.
            SetDefaultLegend(ErrorFlag)

            mFormUsageType = formusageEnum.formusagePumpSystemCurve

            SetDefaultLabels()

            FORMGraph.GenerationDetails = CurveExplanationString

        Else

            ' The older routines draw straight onto the chart and fill CurveExplanationString
            ' themselves; no sort keys or secondary-axis moves are applied here.
            Select Case cmb_PvSCurveType.SelectedIndex

                Case 0
                    Call DrawSinglePumpSystemCurve(ErrorFlag)
                Case 1, 2
                    'core model (either constant HP or constant BHP)
                    Select Case chklst_PvSMultiplePumps.CheckedItems.Count
                        ' Validation already exits when none is checked for these curve types, so
                        ' this case draws nothing.
                        Case 0
                            'do nothing

                        Case 1
                            Call DrawSinglePumpSystemCurve(ErrorFlag)

                        Case Else
                            Call DrawMultiplePumpSystemCurve(ErrorFlag)

                    End Select

                Case Else
                    'do nothing
            End Select


            ' Here the legend and labels are not reset, unlike the flagged path; only the usage
            ' type and the explanation text are handed over.
            mFormUsageType = formusageEnum.formusagePumpSystemCurve

            'Display text and graph
            FORMGraph.GenerationDetails = CurveExplanationString

        End If

        ' Display all data graph
        If (opt_PvSFlowRangeAutomatic.Checked = True) Then Call OPT_DisplayPairs_ShowAll_CheckedChanged(opt_PvSFlowRangeAutomatic, New System.EventArgs())


    End Sub

End Class
