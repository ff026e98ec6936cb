' Resets a chart's header, axes, legend, time label and series styling to defaults, one area or
' the whole graph, and also holds the editing handlers for titles, font sizes, minor ticks and
' legend placement. The defaults are the values held in Tag properties: header and axis-title
' text, a four-value range array per axis, and the default legend text per series. GraphReset
' restores from these, calling GraphAxisTickCountSet for minor ticks and GraphSetFonts for fonts,
' and finishes with any saved CurrentGraphFormat and the same-Y scale step. The junction series is
' hidden while the Y range resets, then shown again at the new range.
Imports DevExpress
Imports DevExpress.Utils
Imports DevExpress.XtraCharts

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each block runs only for its own area value. GraphAreaEnum.Graph enters every block except
    ''' the scale-only ones (XAxisScale, YAxisScale, Yaxis2Scale), and it alone clears junction
    ''' labels, zooms to 100% and applies the saved format. Antialiasing, swift-diagram scrolling
    ''' and the grey text colour are applied for every area value.
    ''' </summary>
    Public Sub GraphReset(ByVal area As GraphAreaEnum)
        'This sub resets the Graph area specified by "area" back to default settings.
        'To reset everything, area= GraphAreaEnum.Graph
        Dim seriesItem As Series
        Dim seriesFormat As DevExpress.XtraCharts.PaletteEntry()
        Dim axisRange() As Double
        Dim fontHeadSize As Single = 20     'Default font size for header
        Dim fontAxisSize As Single = 16     'Default Font size for axis name
        Dim fontScaleSize As Single = 14    'Default font size for all other scale (ie, axis marks, 
        '                                    'legend, juntion labels

        If docGraphTiler.GraphGroup Is Nothing Then
        Else
            ' A graph inside a tiled group (GraphGroup set) gets smaller sizes: header 14, axis
            ' 12, others 10, instead of 20, 16 and 14.
            fontHeadSize = 14
            fontAxisSize = 12
            fontScaleSize = 10
        End If

        'Set the Header
        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.Header Then
            ' The header's Tag holds its default text, so any typed header is replaced.
            GraphHeader.Text = GraphHeader.Tag 'Back to Default
            GraphSetFonts(GraphAreaEnum.Header, New System.Drawing.Font(defaultGraphFont.FontFamily.Name, fontHeadSize))
            GraphHeader.Alignment = StringAlignment.Center
        End If

        'Now do X-axis, first the title
        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.XAxis Then
            GraphAxisX.Title.Alignment = StringAlignment.Center
            GraphAxisX.Title.Visibility = DefaultBoolean.True
            GraphSetFonts(GraphAreaEnum.XAxis, New System.Drawing.Font(defaultGraphFont.FontFamily.Name, fontAxisSize))
            ' With no default title held in the Tag, the current title text is left as it is.
            If GraphAxisX.Title.Tag Is Nothing Then
            Else
                GraphAxisX.Title.Text = CType(GraphAxisX.Title.Tag, String)
            End If
            'Now do X-range, first the default range that comes with the graph
            ' With none held, the range goes back to the automatic one.
            If GraphAxisX.WholeRange.Tag Is Nothing Then
                GraphAxisX.WholeRange.Auto = True
            Else
                ' The range Tag is a Double array: (0) minimum, (1) maximum, (2) grid spacing, (3)
                ' minor tick count, so it must hold at least four values. For example {0, 100, 20,
                ' 4} gives 0 to 100, a major mark every 20 and 4 minor ticks between majors.
                axisRange = CType(GraphAxisX.WholeRange.Tag, Double())
                GraphAxisX.WholeRange.MinValue = axisRange(0)
                GraphAxisX.WholeRange.MaxValue = axisRange(1)
                GraphAxisX.NumericScaleOptions.GridSpacing = axisRange(2) 'step
                'Minor ticks
                GraphAxisTickCountSet(GraphAreaEnum.XAxis, CType(axisRange(3), Integer)) 'Minor ticks
            End If
        End If

        ' For a scale-only reset with no held range, the X range goes back to automatic.
        If area = GraphAreaEnum.XAxisScale And GraphAxisX.WholeRange.Tag Is Nothing Then GraphAxisX.WholeRange.Auto = True
        If area = GraphAreaEnum.XAxisScale And GraphAxisX.WholeRange.Tag IsNot Nothing Then
            ' This scale-only reset puts back the four-value range array held in WholeRange.Tag;
            ' with none held (above) the range goes back to the automatic one. The title and font
            ' are left as they are.
            axisRange = CType(GraphAxisX.WholeRange.Tag, Double())
            GraphAxisX.WholeRange.MinValue = axisRange(0)
            GraphAxisX.WholeRange.MaxValue = axisRange(1)
            GraphAxisX.NumericScaleOptions.GridSpacing = axisRange(2) 'step
            'Minor ticks
            GraphAxisTickCountSet(GraphAreaEnum.XAxis, CType(axisRange(3), Integer)) 'Minor ticks

        End If
        ' The shown range follows the whole range again (a typed or zoomed one goes).
        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.XAxis Or area = GraphAreaEnum.XAxisScale Then GraphAxisX.VisualRange.Auto = True

        ' The junction labels stand at the top of the shown Y range: they are left out while the Y
        ' range is reset and then put at its new top.
        Dim JctsShown As Boolean = (area = GraphAreaEnum.Graph Or area = GraphAreaEnum.YAxis Or area = GraphAreaEnum.YAxisScale) AndAlso Jseries IsNot Nothing AndAlso Jseries.Visible
        If JctsShown Then Jseries.Visible = False

        'Now do y-axis, first the title
        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.YAxis Then
            GraphAxisY.Title.Alignment = StringAlignment.Center
            GraphAxisY.Title.Visibility = DefaultBoolean.True
            GraphSetFonts(GraphAreaEnum.YAxis, New System.Drawing.Font(defaultGraphFont.FontFamily.Name, fontAxisSize))
            If GraphAxisY.Title.Tag Is Nothing Then
            Else
                GraphAxisY.Title.Text = CType(GraphAxisY.Title.Tag, String)
            End If
            'Now do Y-range
            If GraphAxisY.WholeRange.Tag Is Nothing Then
                GraphAxisY.WholeRange.Auto = True
            Else
                axisRange = CType(GraphAxisY.WholeRange.Tag, Double())
                GraphAxisY.WholeRange.MinValue = axisRange(0)
                GraphAxisY.WholeRange.MaxValue = axisRange(1)
                GraphAxisY.NumericScaleOptions.GridSpacing = axisRange(2) 'step
                'Minor ticks
                GraphAxisTickCountSet(GraphAreaEnum.YAxis, CType(axisRange(3), Integer))
            End If
        End If

        ' The Y scale-only reset works like the X one above: only the held range comes back; the
        ' title and font stay.
        If area = GraphAreaEnum.YAxisScale And GraphAxisY.WholeRange.Tag Is Nothing Then GraphAxisY.WholeRange.Auto = True
        If area = GraphAreaEnum.YAxisScale And GraphAxisY.WholeRange.Tag IsNot Nothing Then
                axisRange = CType(GraphAxisY.WholeRange.Tag, Double())
                GraphAxisY.WholeRange.MinValue = axisRange(0)
                GraphAxisY.WholeRange.MaxValue = axisRange(1)
                GraphAxisY.NumericScaleOptions.GridSpacing = axisRange(2) 'step
                'Minor ticks
                GraphAxisTickCountSet(GraphAreaEnum.YAxis, CType(axisRange(3), Integer))
        End If
        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.YAxis Or area = GraphAreaEnum.YAxisScale Then GraphAxisY.VisualRange.Auto = True
        ' Only a junction series that was visible before the reset is shown again.
        ' ResetJunctionSeries runs after the new Y range is in place.
        If JctsShown Then
            Jseries.Visible = True
            ResetJunctionSeries()
        End If

        'Now do y2-axis, first the title
        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.YAxis2 Then
            GraphAxisY2.Title.Alignment = StringAlignment.Center
            GraphSetFonts(GraphAreaEnum.YAxis2, New System.Drawing.Font(defaultGraphFont.FontFamily.Name, fontAxisSize))
            ' Unlike X and Y, the Y2 title text is always taken from its Tag, without first
            ' checking that the Tag is set.
            GraphAxisY2.Title.Text = CType(GraphAxisY2.Title.Tag, String)
            GraphAxisY2.Title.Visibility = DefaultBoolean.True
            'Now do Y-range
            axisRange = CType(GraphAxisY2.WholeRange.Tag, Double())
            If axisRange Is Nothing Then
                GraphAxisY2.WholeRange.Auto = True
            Else
                GraphAxisY2.WholeRange.MinValue = axisRange(0)
                GraphAxisY2.WholeRange.MaxValue = axisRange(1)
                GraphAxisY2.NumericScaleOptions.GridSpacing = axisRange(2) 'step
                'Minor ticks
                GraphAxisTickCountSet(GraphAreaEnum.YAxis2, CType(axisRange(3), Integer))
            End If
        End If
        If area = GraphAreaEnum.Yaxis2Scale Then
            axisRange = CType(GraphAxisY2.WholeRange.Tag, Double())
            If axisRange Is Nothing Then
                GraphAxisY2.WholeRange.Auto = True
            Else
                GraphAxisY2.WholeRange.MinValue = axisRange(0)
                GraphAxisY2.WholeRange.MaxValue = axisRange(1)
                GraphAxisY2.NumericScaleOptions.GridSpacing = axisRange(2) 'step
                'Minor ticks
                GraphAxisTickCountSet(GraphAreaEnum.YAxis2, CType(axisRange(3), Integer))
            End If
        End If
        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.YAxis2 Or area = GraphAreaEnum.Yaxis2Scale Then GraphAxisY2.VisualRange.Auto = True

        'Now do series - first is the Legend
        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.Legend Then
            GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
            GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom
            GraphSetFonts(GraphAreaEnum.Legend, New System.Drawing.Font(defaultGraphFont.FontFamily.Name, fontScaleSize))
            tb_GR_Legend.Checked = True
            GRA_Data.Legend.Visibility = DefaultBoolean.True
            tb_gr_LegendShowCheckMarks.Checked = True
            GRA_Data.Legend.UseCheckBoxes = True
            Dim i As Integer
            For i = 0 To GRA_Data.Series.Count - 1
                ' The "Junctions" series keeps its legend text, as does a series whose Tag holds
                ' no text (GraphSeriesAddPoint's True). For the other series, Tag holds the
                ' default legend text.
                If GRA_Data.Series(i).Name = "Junctions" OrElse Not TypeOf GRA_Data.Series(i).Tag Is String Then Continue For
                GRA_Data.Series(i).LegendText = CType(GRA_Data.Series(i).Tag, String)
            Next i

            ' Both parenthesised graph types need EnableMisaVoFeatures to be set. The font here is
            ' fixed at 10 whatever fontScaleSize is.
            If EnableMisaVoFeatures And (GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve Or
                                                GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageNone) Then
                GRA_Data.Legend.Direction = LegendDirection.LeftToRight
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
                GraphSetFonts(GraphAreaEnum.Legend, New System.Drawing.Font(defaultGraphFont.FontFamily.Name, 10))
            Else
                GRA_Data.Legend.Direction = LegendDirection.TopToBottom
            End If

        End If

        'Now do Time Label
        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.TimeLabel Then
            ' The label's font goes back to size 14 in its own family, not the default graph font.
            lblTimeDecimals.Text = 1
            lblAnimation.Font = New System.Drawing.Font(lblAnimation.Font.FontFamily.Name, 14)
            ' The label position and the stored TimeLabelLocX and TimeLabelLocY get the same
            ' value, so they stay in step. The label is made visible and its toolbar box checked
            ' before UpdateTime runs.
            lblAnimation.Location = New Point(99999, 99999)
            TimeLabelLocX = 99999
            TimeLabelLocY = 99999

            tb_gr_TimeShow.Checked = True
            lblAnimation.Visible = True
            UpdateTime()
        End If

        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.Series Then
            ' Clearing each series' colours to Color.Empty lets the palette set below take over.
            ' Every series other than "Junctions" must have a LineSeriesView here, or the cast
            ' fails.
            If TypeOf (GRA_Data.Diagram) Is XYDiagram Then
                For Each seriesItem In GRA_Data.Series
                    If seriesItem.Name = "Junctions" Then Continue For
                    seriesItem.View.Color = Color.Empty
                    CType(seriesItem.View, LineSeriesView).LineMarkerOptions.Color = Color.Empty
                    CType(seriesItem.View, LineSeriesView).LineMarkerOptions.BorderColor = Color.Empty
                Next
            End If
            ' The palette is reset first, then resetMinMaxColors runs, and only then is each
            ' series formatted by index. "Junctions" is skipped, so it keeps its own format.
            GRA_Data.PaletteName = "Default"
            seriesFormat = GRA_Data.GetPaletteEntries(GRA_Data.Series.Count)

            'Overall Reset of max Min colors
            resetMinMaxColors()

            Dim i As Integer
            For i = 0 To GRA_Data.Series.Count - 1
                If GRA_Data.Series(i).Name = "Junctions" Then Continue For
                FormatSeriesLine(i, GRA_Data.Series(i))

            Next i

        End If
        ' Full reset only: an existing junction-label overlay is turned off, box and labels
        ' together, before zooming back to 100%.
        If area = GraphAreaEnum.Graph Then
            If JunctionLabels.Count > 0 Then
                tb_Gr_ShowJctOverlay.Checked = False
                ShowJunctionLabels(False)
            End If
            Zoom100()
        End If

        'Antialias - this makes the graph in PowerPoint presentations look much smoother.
        GraphHeader.Antialiasing = True
        GraphAxisX.Title.Antialiasing = True
        GraphAxisY.Title.Antialiasing = True
        ' The Y2 axis is checked for Nothing here because this step runs for every area value.
        If GraphAxisY2 IsNot Nothing Then GraphAxisY2.Title.Antialiasing = True
        GRA_Data.Legend.Antialiasing = True

        ' graph grid lines call swift diagram
        If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
            CType(GRA_Data.Diagram, SwiftPlotDiagram).EnableAxisXScrolling = True
            CType(GRA_Data.Diagram, SwiftPlotDiagram).EnableAxisXZooming = True
            CType(GRA_Data.Diagram, SwiftPlotDiagram).EnableAxisYScrolling = True
            CType(GRA_Data.Diagram, SwiftPlotDiagram).EnableAxisYZooming = True

            CType(GRA_Data.Diagram, SwiftPlotDiagram).AxisX.GridLines.Visible = True

        End If

        'Match DW font color
        Dim newColor As Color = Color.FromArgb(64, 64, 64)
        ' The same dark grey (64, 64, 64) goes to the header, every axis title and the legend
        ' text.
        GraphHeader.TextColor = newColor
        GraphAxisX.Title.TextColor = newColor
        GraphAxisY.Title.TextColor = newColor
        If GraphAxisY2 IsNot Nothing Then GraphAxisY2.Title.TextColor = newColor
        GRA_Data.Legend.TextColor = newColor

        ' An empty CurrentGraphFormat means no saved format. Otherwise, on a full reset the saved
        ' format is applied after the defaults, so its settings win over them.
        If CurrentGraphFormat = "" Then
        ElseIf area = GraphAreaEnum.Graph Then
            'Use current format
            Dim cfd = New CGraphSetFormat
            cfd.SetProperties(CurrentGraphFormat)
            cfd.ApplyProperties(Me, False)
        End If

        ' Runs last, after any saved format, so the same-Y scale has the final say over the Y
        ' ranges.
        If Me.SameYParameterCheck Then SameYParameterSetScale()

    End Sub

    ''' <summary>
    ''' A value from 1 to 99 shows minor ticks with that count. Anything else (0, a negative number,
    ''' 100 or more) hides them and stores a count of 1. For example, 4 shows 4 ticks; 0 hides them.
    ''' Area values other than the three axes change nothing.
    ''' </summary>
    Public Sub GraphAxisTickCountSet(ByVal area As GraphAreaEnum, ByVal value As Integer)
        'area has to = XAxis, YAxis or YAxis2
        'value is the number of ticks between each major tick.

        Select Case area
            Case GraphAreaEnum.XAxis
                If value > 0 And value < 100 Then
                    GraphAxisX.Tickmarks.MinorVisible = True
                    GraphAxisX.MinorCount = value
                Else
                    GraphAxisX.Tickmarks.MinorVisible = False
                    GraphAxisX.MinorCount = 1
                End If
            Case GraphAreaEnum.YAxis
                If value > 0 And value < 100 Then
                    GraphAxisY.Tickmarks.MinorVisible = True
                    GraphAxisY.MinorCount = value
                Else
                    GraphAxisY.Tickmarks.MinorVisible = False
                    GraphAxisY.MinorCount = 1
                End If
            Case GraphAreaEnum.YAxis2
                If value > 0 And value < 100 Then
                    GraphAxisY2.Tickmarks.MinorVisible = True
                    GraphAxisY2.MinorCount = value
                Else
                    GraphAxisY2.Tickmarks.MinorVisible = False
                    GraphAxisY2.MinorCount = 1
                End If
        End Select

    End Sub

    ''' <summary>
    ''' The reverse of GraphAxisTickCountSet: it returns 0 when minor ticks are hidden, so a read
    ''' followed by a set keeps them hidden. For any other area value no Case matches and the
    ''' Function returns the Integer default, 0.
    ''' </summary>
    Public Function GraphAxisTickCountGet(ByVal area As GraphAreaEnum) As Integer
        'area has to = XAxis, YAxis or YAxis2
        Select Case area
            Case GraphAreaEnum.XAxis
                If GraphAxisX.Tickmarks.MinorVisible = True Then
                    Return GraphAxisX.MinorCount
                Else
                    Return 0
                End If

            Case GraphAreaEnum.YAxis
                If GraphAxisY.Tickmarks.MinorVisible = True Then
                    Return GraphAxisY.MinorCount
                Else
                    Return 0
                End If
            Case GraphAreaEnum.YAxis2
                If GraphAxisY2.Tickmarks.MinorVisible = True Then
                    Return GraphAxisY2.MinorCount
                Else
                    Return 0
                End If
        End Select
    End Function

#Region "Text Box Control"

    ''' <summary>
    ''' Rewrites the title chosen in cmGraphObject as the user types; "Legend" does nothing. The
    ''' axis cases need the title's Tag set, since ToString is called on it.
    ''' </summary>
    Private Sub txtGr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGr.TextChanged
        Select Case cmGraphObject.Text()
            Case "Legend"
            Case "AxisX"
                ' When the default title contains "(", the axis's own Tag (not the title's) is
                ' added after a space. For example, with "Flow" typed and an axis Tag of "(L/s)",
                ' the title becomes "Flow (L/s)".
                If GraphAxisX.Title.Tag.ToString.Contains("(") Then
                    GraphAxisX.Title.Text() = txtGr.Text.Trim() & " " & GraphAxisX.Tag.ToString
                Else
                    GraphAxisX.Title.Text() = txtGr.Text.Trim()
                End If

            Case "AxisY"
                If GraphAxisY.Title.Tag.ToString.Contains("(") Then
                    GraphAxisY.Title.Text() = txtGr.Text.Trim() & " " & GraphAxisY.Tag.ToString
                Else
                    GraphAxisY.Title.Text() = txtGr.Text.Trim()
                End If
            Case "AxisY2"
                If GraphAxisY2.Title.Tag.ToString.Contains("(") Then
                    GraphAxisY2.Title.Text() = txtGr.Text.Trim() & " " & GraphAxisY2.Tag.ToString
                Else
                    GraphAxisY2.Title.Text() = txtGr.Text.Trim()
                End If
            Case "Header"
                ' Only the header's first line is replaced; everything from the first CrLf on is
                ' kept. For example, "Old" & CrLf & "Sub" with "New" typed gives "New" & CrLf &
                ' "Sub". Unlike the axis titles, the typed text is not trimmed.
                If GraphHeader.Text.Contains(ControlChars.CrLf) Then
                    GraphHeader.Text = txtGr.Text & GraphHeader.Text.Substring(GraphHeader.Text.IndexOf(ControlChars.CrLf))
                Else
                    GraphHeader.Text = txtGr.Text
                End If

        End Select
    End Sub

#End Region

#Region "Font Toolbar Controls"

    ''' <summary>
    ''' FormatStackedGraphs runs once, when the mouse button is released on the slider, not on every
    ''' scroll step.
    ''' </summary>
    Private Sub tbL_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbL.MouseUp
        FormatStackedGraphs()

    End Sub

    ''' <summary>
    ''' Each chosen part gets a new Font with the slider value as its size, keeping its own family
    ''' and style.
    ''' </summary>
    Private Sub tbL_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles tbL.Scroll

        Select Case cmGraphObject.Text
            Case "Legend"
                GraphSetFonts(GraphAreaEnum.Legend, New System.Drawing.Font(GRA_Data.Legend.Font.FontFamily.Name, CType(tbL.Value, Single), GRA_Data.Legend.Font.Style))
            Case "AxisX"
                GraphSetFonts(GraphAreaEnum.XAxis, New System.Drawing.Font(GraphAxisX.Title.Font.FontFamily.Name, CType(tbL.Value, Single), GraphAxisX.Title.Font.Style))
            Case "AxisY"
                GraphSetFonts(GraphAreaEnum.YAxis, New System.Drawing.Font(GraphAxisY.Title.Font.FontFamily.Name, CType(tbL.Value, Single), GraphAxisY.Title.Font.Style))
            Case "AxisY2"
                GraphSetFonts(GraphAreaEnum.YAxis2, New System.Drawing.Font(GraphAxisY2.Title.Font.FontFamily.Name, CType(tbL.Value, Single), GraphAxisY2.Title.Font.Style))
            Case "Header"
                GraphSetFonts(GraphAreaEnum.Header, New System.Drawing.Font(GraphHeader.Font.FontFamily.Name, CType(tbL.Value, Single), GraphHeader.Font.Style))
            Case "Graph"
                ' The whole graph: the header, the axis titles and the legend take the size.
                GraphSetFonts(GraphAreaEnum.Header, New System.Drawing.Font(GraphHeader.Font.FontFamily.Name, CType(tbL.Value, Single), GraphHeader.Font.Style))
                GraphSetFonts(GraphAreaEnum.XAxis, New System.Drawing.Font(GraphAxisX.Title.Font.FontFamily.Name, CType(tbL.Value, Single), GraphAxisX.Title.Font.Style))
                GraphSetFonts(GraphAreaEnum.YAxis, New System.Drawing.Font(GraphAxisY.Title.Font.FontFamily.Name, CType(tbL.Value, Single), GraphAxisY.Title.Font.Style))
                GraphSetFonts(GraphAreaEnum.YAxis2, New System.Drawing.Font(GraphAxisY2.Title.Font.FontFamily.Name, CType(tbL.Value, Single), GraphAxisY2.Title.Font.Style))
                GraphSetFonts(GraphAreaEnum.Legend, New System.Drawing.Font(GRA_Data.Legend.Font.FontFamily.Name, CType(tbL.Value, Single), GRA_Data.Legend.Font.Style))

        End Select
        ' The label shows the slider value for every choice, including one not matched above.
        lblFont.Text = CType(tbL.Value, String)

    End Sub

#End Region

#Region "Legend"

    ''' <summary>
    ''' Maps each of ContentAlignment's nine values to a horizontal and vertical legend alignment.
    ''' The legend's direction and font are left unchanged.
    ''' </summary>
    Public Sub LegendSetInsideAlign(ByVal ca As ContentAlignment)
        Select Case ca
            Case ContentAlignment.BottomCenter
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom

            Case ContentAlignment.BottomLeft
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Left
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom

            Case ContentAlignment.BottomRight
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom

            Case ContentAlignment.MiddleCenter
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Center

            Case ContentAlignment.MiddleLeft
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Left
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Center

            Case ContentAlignment.MiddleRight
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Center

            Case ContentAlignment.TopCenter
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top

            Case ContentAlignment.TopLeft
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Left
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
            Case ContentAlignment.TopRight
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
        End Select
    End Sub

#End Region

End Class
