' Handles mouse input on the GRA_Data chart: moving the mouse grows a rubber-band selection, drags
' the legend and axis or header titles into snapped positions, or shows a tooltip for a hovered
' point rectangle. Releasing the mouse ends every drag. For PFA graphs on a writable scenario, it
' also searches the selection for the highest local peak and pins a text annotation to it. The
' handlers share the drag flags, the selection corners and rectangle, CurrentPointAnnotation and
' MaxSelectedSeriesIndex. ProcessManualPoints reads the selection corners, so it has to run before
' MouseUp clears them.
Imports DevExpress.XtraCharts
Imports System.Windows.Forms

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

#Region "Fields"

#End Region
#Region "Graph Events"
    ''' <summary>
    ''' Runs on every mouse move. A move of more than 10 pixels from startpoint either repositions a
    ''' dragged chart element or, with no button held, updates the hover tooltip.
    ''' </summary>
    Private Sub GRA_Data_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRA_Data.MouseMove

        Dim hit As ChartHitInfo
        ' While either this graph or the controller is playing an animation, mouse moves are
        ' ignored entirely.
        If (AnimationMode = GlobalMod.AnimationModeEnum.AnimationModePlay) Or (docGraphTiler.ControllerGraphAnimationMode = GlobalMod.AnimationModeEnum.AnimationModePlay) Then
            Exit Sub
        End If

        ' While any chart element is being dragged, the selection rectangle is not updated.
        If StartLegendDrag Or StartAxisXDrag Or StartAxisY2Drag Or StartAxisYDrag Or StartTitleDrag Then
            'Nothing to do...'
        Else
            ' The selection only grows while the left button is held and a first corner has
            ' already been recorded.
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso Not firstSelectionCorner.IsEmpty Then
                lastSelectionCorner = GetLastSelectionCornerPosition(e.Location, CalculateDiagramBounds)
                ' If the corner comes back empty, or equals the first corner, the previous
                ' rectangle is kept.
                If Not lastSelectionCorner.IsEmpty AndAlso firstSelectionCorner <> lastSelectionCorner Then
                    selectionRectangle = CreateRectangle(firstSelectionCorner, lastSelectionCorner)
                    ' Forces a repaint so the updated selection can be drawn.
                    GRA_Data.Invalidate()
                End If
            End If
        End If


        ' Movement counts as a drag once either axis moves more than 10 pixels from startpoint.
        ' For example, startpoint (100,100) and cursor (105,112) qualify because the Y distance is
        ' 12.
        If Math.Abs(startpoint.X - e.X) > 10 Or Math.Abs(startpoint.Y - e.Y) > 10 Then
            ' process the mouse Drag Event....
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If StartLegendDrag Or StartAxisXDrag Or StartAxisY2Drag Or StartAxisYDrag Or StartTitleDrag Then
                    If StartLegendDrag And e.Button = Windows.Forms.MouseButtons.Left Then
                        Me.Cursor = Cursors.SizeAll
                        hit = GRA_Data.CalcHitInfo(New Point(e.X, e.Y))
                        ' The legend snaps to zones across the chart width, using floating-point
                        ' division. With a width of 500, X<10 gives LeftOutside, X<200 Left, X<300
                        ' Center, X<490 Right, and anything further gives RightOutside.
                        If e.X < 10 Then
                            GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.LeftOutside
                        ElseIf (e.X < (GRA_Data.Width / 5) * 2) Then
                            GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Left
                        ElseIf e.X < (GRA_Data.Width / 5) * 3 Then
                            GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                        ElseIf (e.X < GRA_Data.Width - 10) Then
                            GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
                        Else
                            GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
                        End If
                        ' The vertical zones mirror the horizontal ones: a 10-pixel outside band
                        ' at each edge, then splits at two fifths and three fifths of the height.
                        If e.Y < 10 Then
                            GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.TopOutside
                        ElseIf (e.Y < (GRA_Data.Height / 5) * 2) Then
                            GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
                        ElseIf (e.Y < (GRA_Data.Height / 5) * 3) Then
                            GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Center
                        ElseIf (e.Y < (GRA_Data.Height - 10)) Then
                            GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom
                        Else
                            GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.BottomOutside
                        End If
                    End If
                    If StartTitleDrag And e.Button = Windows.Forms.MouseButtons.Left Then
                        Me.Cursor = Cursors.SizeAll
                        ' The header snaps to thirds of the width. With a width of 600, X<200
                        ' gives Near, X<400 Center, and the rest Far.
                        If e.X < GRA_Data.Width / 3 Then
                            GraphHeader.Alignment = StringAlignment.Near
                        ElseIf e.X < (GRA_Data.Width / 3) * 2 Then
                            GraphHeader.Alignment = StringAlignment.Center
                        Else
                            GraphHeader.Alignment = StringAlignment.Far
                        End If
                    End If
                    If StartAxisXDrag And e.Button = Windows.Forms.MouseButtons.Left Then
                        Me.Cursor = Cursors.SizeAll
                        If e.X < GRA_Data.Width / 3 Then
                            GraphAxisX.Title.Alignment = StringAlignment.Near
                        ElseIf e.X < (GRA_Data.Width / 3) * 2 Then
                            GraphAxisX.Title.Alignment = StringAlignment.Center
                        Else
                            GraphAxisX.Title.Alignment = StringAlignment.Far
                        End If
                    End If
                    If StartAxisYDrag And e.Button = Windows.Forms.MouseButtons.Left Then
                        Me.Cursor = Cursors.SizeAll
                        ' The vertical axis title uses thirds of the height, with the mapping
                        ' inverted: the top third gives Far and the bottom third gives Near.
                        If e.Y < GRA_Data.Height / 3 Then
                            GraphAxisY.Title.Alignment = StringAlignment.Far
                        ElseIf e.Y < (GRA_Data.Height / 3) * 2 Then
                            GraphAxisY.Title.Alignment = StringAlignment.Center
                        Else
                            GraphAxisY.Title.Alignment = StringAlignment.Near
                        End If
                    End If
                    If StartAxisY2Drag And e.Button = Windows.Forms.MouseButtons.Left Then
                        Me.Cursor = Cursors.SizeAll
                        ' The secondary Y axis title uses the same inverted thirds as the primary
                        ' Y axis title.
                        If e.Y < GRA_Data.Height / 3 Then
                            GraphAxisY2.Title.Alignment = StringAlignment.Far
                        ElseIf e.Y < (GRA_Data.Height / 3) * 2 Then
                            GraphAxisY2.Title.Alignment = StringAlignment.Center
                        Else
                            GraphAxisY2.Title.Alignment = StringAlignment.Near
                        End If
                    End If
                End If
            Else
                'No Button Pressed'
                'We need to check to see if the user
                'left the original rectangle
                For Each r As Jrect In JCTrects
                    ' The first rectangle that contains the cursor ends the loop. Each
                    ' non-matching rectangle checked before it resets the cursor and hides the
                    ' tooltip, so if no rectangle matches, the tooltip ends up hidden. An empty
                    ' JCTrects changes nothing.
                    If r.rect.Contains(e.Location) Then
                        Me.Cursor = Cursors.Hand
                        ' Only rectangles with empty text produce a point tooltip; the others just
                        ' show the hand cursor.
                        If (r.text = "") Then
                            Dim low As Long
                            Dim high As Long

                            Dim sp As SeriesPoint = GRA_Data.Series(r.point.Series).Points(r.point.PointIndex)
                            Dim arg As Double = sp.NumericalArgument
                            Dim val As Double = sp.Values(0)
                            ' low and high are the smaller and larger of argument and value,
                            ' rounded into Long. For example, arg 3.7 and val 12.2 give low 4 and
                            ' high 12. These bounds are handed to FormattedNumber together with
                            ' the digit count.
                            If (arg > val) Then
                                high = arg
                                low = val
                            Else
                                high = val
                                low = arg
                            End If


                            ' A point on a secondary Y axis takes that axis' title and units.
                            Dim text = FormatAnnotText( _
                                GraphAxisX.Title.Text.Trim, _
                                If(CObj(GRA_Data.Series(r.point.Series).View).AxisY, GraphAxisY).Title.Text.Trim, _
                                "", _
                                "", _
                                Commonnumbers.FormattedNumber(sp.NumericalArgument, low, high, OutputData.Digits), _
                                Commonnumbers.FormattedNumber(sp.Values(0), low, high, OutputData.Digits), _
                                "", _
                                "")

                            Dim seriesname As String = GRA_Data.Series(r.point.Series).LegendText
                            ' The series name is prefixed only when the chart holds more than one
                            ' series.
                            If (GRA_Data.Series.Count > 1) Then
                                text = seriesname & vbCrLf & text
                            End If
                            ' The tooltip text is rendered as HTML, so line breaks become <br>,
                            ' and spaces become &nbsp; so that repeated spaces are not collapsed.
                            text = text.Replace(vbCrLf, "<br>")
                            text = text.Replace(" ", "&nbsp;")

                            ' The tooltip is placed 40 pixels above the top-left corner of the
                            ' hovered rectangle.
                            tt_graph.Show(text, GRA_Data, New Point(r.rect.X, r.rect.Y - 40))
                        End If
                        Exit For
                    Else
                        Me.Cursor = Cursors.Default
                        tt_graph.Hide(GRA_Data)
                    End If
                Next
            End If
            ' Repaints after every move that passed the 10-pixel threshold, whichever branch ran.
            GRA_Data.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Ends any drag, then runs the PFA peak search over the finished selection.
    ''' </summary>
    Private Sub GRA_Data_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRA_Data.MouseUp

        ' Exceptions from the reset steps are swallowed, so the PFA processing below still runs.
        Try
            globalToolTip.Hide()
            Me.Cursor = Cursors.Default
            StartLegendDrag = False
            StartAxisXDrag = False
            StartAxisYDrag = False
            StartAxisY2Drag = False
            StartTitleDrag = False
            Call ResetJunctionSeries()
            CheckChanges()
            If panelData.Visible Then
                lstData.Focus()
            End If
        Catch ex As Exception
        End Try

        If GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePFA And ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag = 0 Then
            AddPFARecords()
            ' ProcessManualPoints converts firstSelectionCorner and lastSelectionCorner, so it
            ' must run before they are cleared below. An empty rectangle, such as a plain click,
            ' skips the peak search.
            If Not selectionRectangle.IsEmpty() Then ProcessManualPoints()
            lastSelectionCorner = Point.Empty
            firstSelectionCorner = lastSelectionCorner

            selectionRectangle = Rectangle.Empty
            AnnotationsAdd()
        End If

    End Sub

#End Region

#Region "AutoMaxk Point finder and annotatior"
    ''' <summary>
    ''' Maps the pixel selection into diagram coordinates and finds the highest strict local maximum
    ''' inside it across all series. It then selects the matching tree node and annotates the point.
    ''' </summary>
    Private Sub ProcessManualPoints()

        Dim st As SeriesPoint
        Dim sp As SeriesPoint
        Dim ep As SeriesPoint

        Dim serIndex As Integer
        Dim pointIndex As Integer

        Dim ser As Series
        Dim hpt As SeriesPoint = Nothing

        Dim r As RectangleF

        Dim x As Single
        Dim y As Single
        Dim j As Integer
        Dim jw As Integer

        Dim ydiadia As SwiftPlotDiagram = CType(GRA_Data.Diagram, SwiftPlotDiagram)

        Dim diastart As DiagramCoordinates = ydiadia.PointToDiagram(firstSelectionCorner)
        Dim dia As DiagramCoordinates = ydiadia.PointToDiagram(lastSelectionCorner)

        ' If the first corner falls outside the diagram, nothing happens.
        If Not diastart.IsEmpty Then
            ' When the last corner lies outside the diagram, it is walked upward one pixel row at
            ' a time until it maps into the diagram. The search gives up once the row goes below
            ' 0.
            If dia.IsEmpty Then
                j = lastSelectionCorner.Y
                While dia.IsEmpty
                    j = j - 1
                    dia = ydiadia.PointToDiagram(New Point(lastSelectionCorner.X, j))
                    If j < 0 Then Exit Sub
                End While
            End If
            Dim sa As New PointF(CType(diastart.NumericalArgument, Single), CType(diastart.NumericalValue, Single))
            Dim ea As New PointF(CType(dia.NumericalArgument, Single), CType(dia.NumericalValue, Single))

            ' The rectangle is in data units (argument, value), so it can be compared directly
            ' against point coordinates.
            r = CreateRectangle(sa, ea)

            For jw = 0 To GRA_Data.Series.Count - 1
                ser = GRA_Data.Series(jw)
                ' Each window of three consecutive points tests its middle point. A series with
                ' fewer than 3 points is skipped because the loop body never runs. For values 1,
                ' 5, 3 the 5 is a peak; equal neighbours such as 5, 5 never qualify because the
                ' comparisons are strict.
                For j = 0 To ser.Points.Count - 3
                    sp = ser.Points(j)
                    ep = ser.Points(j + 1)
                    st = ser.Points(j + 2)
                    x = CType(ep.NumericalArgument, Single)
                    y = CType(ep.Values(0), Single)
                    ' Only the middle point has to lie inside the selection; its neighbours may
                    ' fall outside.
                    If (r.Contains(x, y)) Then
                        If (CType(sp.Values(0), Single) < CType(ep.Values(0), Single)) And _
                           (CType(ep.Values(0), Single) > CType(st.Values(0), Single)) _
                        Then
                            If hpt Is Nothing Then
                                hpt = ep
                                pointIndex = j + 1
                                serIndex = jw
                            ElseIf hpt.Values(0) < ep.Values(0) Then
                                hpt = ep
                                pointIndex = j + 1
                                serIndex = jw
                            End If
                        End If
                    End If
                Next j
            Next jw

            ' This is assigned even when no peak was found, in which case serIndex is still 0.
            MaxSelectedSeriesIndex = serIndex

            If hpt Is Nothing Then Exit Sub
            ' Tree nodes are indexed by serIndex and pointIndex, so node order is taken to match
            ' series and point order.
            If lstData.Nodes.Count <> 0 Then lstData.SelectedNode = lstData.Nodes(serIndex).Nodes(pointIndex)
            CreateMaximumAnnotation(hpt)

        End If
    End Sub
    ''' <summary>
    ''' Replaces the single current annotation with a new one on pt. If the visible range is zoomed,
    ''' it also recentres the view on the point.
    ''' </summary>
    Public Sub CreateMaximumAnnotation(ByVal pt As SeriesPoint)
        If pt Is Nothing Then Exit Sub
        ' Only one point annotation exists at a time; any previous one is removed from the chart
        ' first.
        If CurrentPointAnnotation Is Nothing Then

        Else
            GRA_Data.Annotations.Remove(CurrentPointAnnotation)
            CurrentPointAnnotation = Nothing
        End If

        ' The same low/high derivation as the hover tooltip, so both show the number in the same
        ' format.
        Dim low As Long
        Dim high As Long
        Dim arg As Double = pt.NumericalArgument
        Dim val As Double = pt.Values(0)
        If (arg > val) Then
            high = arg
            low = val
        Else
            high = val
            low = arg
        End If

        Dim myStr = FormatAnnotText(GraphAxisX.Title.Text.Trim, _
                             GraphTitleStripUnits(GraphForm.GraphAreaEnum.YAxis), _
                             "", _
                             "", _
                             Commonnumbers.FormattedNumber(arg, low, high, OutputData.Digits), _
                             Commonnumbers.FormattedNumber(val, low, high, OutputData.Digits), _
                             "", _
                             "")

        ' The series name comes from MaxSelectedSeriesIndex, not from pt, so a caller must set
        ' that index to the series of pt beforehand.
        Dim seriesname As String = GRA_Data.Series(MaxSelectedSeriesIndex).LegendText
        If (GRA_Data.Series.Count > 1) Then
            myStr = seriesname & vbCrLf & myStr
        End If

        CurrentPointAnnotation = pt.Annotations.AddTextAnnotation("temp", _
                                                       myStr)

        CurrentPointAnnotation.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular)
        CurrentPointAnnotation.Padding.All = 8
        CurrentPointAnnotation.AutoSize = True
        CurrentPointAnnotation.TextAlignment = StringAlignment.Near
        ' Tag keeps the annotated point, and RuntimeMoving lets the user drag the annotation at
        ' run time.
        CurrentPointAnnotation.Tag = pt
        CurrentPointAnnotation.RuntimeMoving = True
        Dim rp As RelativePosition = CType(CurrentPointAnnotation.ShapePosition, RelativePosition)
        rp.ConnectorLength = 70

        Dim XVisualRange As Double = GraphAxisX.VisualRange.MaxValue - GraphAxisX.VisualRange.MinValue
        Dim YVisualRange As Double = GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue

        ' The X view is recentred only when it is zoomed, meaning the visible range differs from
        ' the whole range. For example, visible 0..100 inside whole 0..500 with an argument of 300
        ' becomes 250..350.
        If (GraphAxisX.VisualRange.MaxValue = GraphAxisX.WholeRange.MaxValue) _
        And (GraphAxisX.VisualRange.MinValue = GraphAxisX.WholeRange.MinValue) Then

        Else

            GraphAxisX.VisualRange.MinValue = pt.NumericalArgument - XVisualRange / 2
            GraphAxisX.VisualRange.MaxValue = pt.NumericalArgument + XVisualRange / 2

        End If

        ' The Y axis gets the same recentring around the point's value whenever its visible range
        ' is narrower than the whole range.
        If (GraphAxisY.VisualRange.MaxValue = GraphAxisY.WholeRange.MaxValue) _
        And (GraphAxisY.VisualRange.MinValue = GraphAxisY.WholeRange.MinValue) Then
        Else

            GraphAxisY.VisualRange.MinValue = pt.Values(0) - YVisualRange / 2
            GraphAxisY.VisualRange.MaxValue = pt.Values(0) + YVisualRange / 2

        End If

        ' Peaks below the vertical middle of the visible range use 35 or 145 degrees, and the
        ' others use 325 or 215; each pair mirrors about 0 and 180 degrees. The X test compares
        ' the argument with the midpoint of the visible X range. After a Y recentre the peak sits on the
        ' midpoint up to rounding, so the second angle of the pair is normally used.
        If (pt.NumericalArgument < (GraphAxisX.VisualRange.MaxValue - XVisualRange / 2)) Then
            If (pt.Values(0) < (GraphAxisY.VisualRange.MaxValue - YVisualRange / 2)) Then
                rp.Angle = 35
            Else
                rp.Angle = 325
            End If
        Else
            If (pt.Values(0) < (GraphAxisY.VisualRange.MaxValue - YVisualRange / 2)) Then
                rp.Angle = 145
            Else
                rp.Angle = 215
            End If
        End If


    End Sub
#End Region
End Class
