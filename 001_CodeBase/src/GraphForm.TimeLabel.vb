' Provides a chart host's helper behaviour: picking the highest or lowest child node by point
' value, turning the hover annotation into a lasting anchored one, finding the graphs that share a
' stacked layout, axis scale toggles, the graph guide popup, and a movable label that shows the
' animation time. The time label is handled by a group of handlers. The mouse handlers share drag,
' mousex, mousey and PositionChanged, and save settings only after a real move. The context menu
' fills its unit list on popup, its sliders rewrite the label through UpdateTime, and closing it
' calls SetTimeLabel, which re-places and clamps the label. Chart scrolling and range-control
' mouse-ups only raise RangeChanged.
Imports DevExpress.XtraCharts

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

#Region "Universal Graph Functions"
    ''' <summary>
    ''' Makes one pass over the child nodes and tracks the largest and smallest first value
    ''' together. Each child's Tag is read as a SeriesPoint. Because the comparisons are strict,
    ''' ties keep the earliest node: for values 3, 7, 7, 1 the max is the second node and the min is
    ''' the fourth. With no children both trackers stay unset and Nothing is returned.
    ''' </summary>
    Friend Function GetNodeMaxorMin(ByVal node As TreeNode, ByVal DoMax As Boolean) As TreeNode
        Dim tempmax As Double = Double.MinValue
        Dim restnode As TreeNode
        Dim tempmin As Double = Double.MaxValue
        Dim minnode As TreeNode
        Dim newnode As TreeNode
        Dim Point As SeriesPoint

        For Each newnode In node.Nodes
            Point = newnode.Tag
            If Point.Values(0) > tempmax Then
                restnode = newnode
                tempmax = Point.Values(0)
            End If
            If Point.Values(0) < tempmin Then
                minnode = newnode
                tempmin = Point.Values(0)
            End If
        Next newnode
        If DoMax Then
            Return restnode
        Else
            Return minnode
        End If
    End Function

    ''' <summary>
    ''' Hides the hover annotation and makes a persistent text annotation that users can move,
    ''' resize and rotate. It takes its text and font from the hover annotation and its shape,
    ''' colours and border from Graph.LastAnnotation. Any exception is caught and dropped, so the
    ''' method never raises to its caller.
    ''' </summary>
    Public Sub CreateAnnotationfromPoint()
        Try
            If CurrentPointAnnotation Is Nothing Then Exit Sub

            'Hide this annotation and create a persistent one.
            CurrentPointAnnotation.Visible = False
            ' The name is "A" plus the current annotation count, so the fourth annotation added
            ' gets "A3".
            Dim newAnnotation As TextAnnotation = GRA_Data.Annotations.AddTextAnnotation("A" & GRA_Data.Annotations.Count, CurrentPointAnnotation.Text)
            newAnnotation.RuntimeAnchoring = True
            newAnnotation.RuntimeMoving = True
            newAnnotation.RuntimeResizing = True
            newAnnotation.RuntimeRotation = True
            newAnnotation.RuntimeAnchoring = True
            newAnnotation.ShapeKind = Graph.LastAnnotation.ShapeKind
            newAnnotation.ConnectorStyle = Graph.LastAnnotation.ConnectorStyle
            newAnnotation.BackColor = Graph.LastAnnotation.BackColor
            newAnnotation.TextColor = Graph.LastAnnotation.TextColor
            newAnnotation.Border.Color = Graph.LastAnnotation.BorderColor
            newAnnotation.Border.Thickness = Graph.LastAnnotation.BorderThickness
            newAnnotation.TextAlignment = StringAlignment.Near
            newAnnotation.AutoSize = True
            newAnnotation.Font = CurrentPointAnnotation.Font


            'Calculate a location based on the current point on the new annotation.
            Dim point As ControlCoordinates
            ' The diagram is treated as an XYDiagram when the cast succeeds and as a
            ' SwiftPlotDiagram in every other case.
            If TryCast(GRA_Data.Diagram, XYDiagram) IsNot Nothing Then
                With DirectCast(GRA_Data.Diagram, XYDiagram)
                    point = .DiagramToPoint(DirectCast(CurrentPointAnnotation.Tag, SeriesPoint).NumericalArgument, DirectCast(CurrentPointAnnotation.Tag, SeriesPoint).Values(0))
                End With
            Else
                With DirectCast(GRA_Data.Diagram, SwiftPlotDiagram)
                    point = .DiagramToPoint(DirectCast(CurrentPointAnnotation.Tag, SeriesPoint).NumericalArgument, DirectCast(CurrentPointAnnotation.Tag, SeriesPoint).Values(0))
                End With
            End If

            ' The anchor is set in axis values, the SeriesPoint's argument and first value, rather
            ' than in pixels, so the annotation follows its point when the axes zoom or scroll.
            newAnnotation.AnchorPoint = New PaneAnchorPoint()
            CType(CType(newAnnotation.AnchorPoint, PaneAnchorPoint).AxisXCoordinate, AxisCoordinate).AxisValue = DirectCast(CurrentPointAnnotation.Tag, SeriesPoint).NumericalArgument
            CType(CType(newAnnotation.AnchorPoint, PaneAnchorPoint).AxisYCoordinate, AxisCoordinate).AxisValue = DirectCast(CurrentPointAnnotation.Tag, SeriesPoint).Values(0)

            newAnnotation.ShapePosition = New RelativePosition()
            Dim rp As RelativePosition = TryCast(newAnnotation.ShapePosition, RelativePosition)
            rp.ConnectorLength = 100
            Dim pt As SeriesPoint = DirectCast(CurrentPointAnnotation.Tag, SeriesPoint)

            Dim xrange As Double = CDbl(GraphAxisX.VisualRange.MaxValue - GraphAxisX.VisualRange.MinValue)
            Dim yrange As Double = CDbl(GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue)

            ' Picks one of four shape angles by which quarter of the visible range the point is
            ' in. For visible X 0–100 and Y 0–50, point (20, 10) has 20 < 50 and 10 < 25, so it
            ' gets 35; point (80, 40) gets 215.
            If pt.NumericalArgument < (GraphAxisX.VisualRange.MaxValue - xrange / 2) Then

                If pt.Values(0) < (GraphAxisY.VisualRange.MaxValue - yrange / 2) Then
                    rp.Angle = 35
                Else
                    rp.Angle = 325
                End If
            Else
                If pt.Values(0) < (GraphAxisY.VisualRange.MaxValue - yrange / 2) Then
                    rp.Angle = 145
                Else
                    rp.Angle = 215
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If this graph fills its parent, it counts as the host and returns itself plus every
    ''' GraphForm inside pnlMultiGraph. If its parent has pnlMultiGraph's name, it returns every
    ''' GraphForm sibling, itself included. For each sibling Panel it also adds the control three
    ''' parents above that panel. In any other layout the function reaches End Function and returns
    ''' Nothing.
    ''' </summary>
    Public Function GetAllGraphs() As List(Of GraphForm)
        Dim myResults As New List(Of GraphForm)
        If Me.Dock = DockStyle.Fill Then
            myResults.Add(Me)
            For Each Ctrl As Control In pnlMultiGraph.Controls
                If TypeOf (Ctrl) Is GraphForm Then
                    myResults.Add(CType(Ctrl, GraphForm))
                End If
            Next
            Return myResults
        ElseIf Me.Parent.Name = pnlMultiGraph.Name Then
            For Each ctrl As Control In Me.Parent.Controls
                If TypeOf (ctrl) Is GraphForm Then
                    myResults.Add(CType(ctrl, GraphForm))
                End If
                If TypeOf (ctrl) Is Panel Then
                    myResults.Add(ctrl.Parent.Parent.Parent)
                End If
            Next
            Return myResults
        End If
    End Function

    ''' <summary>
    ''' The Y and Y2 side margins are set to 0.1% of each visible span, so a visible Y of 0–200
    ''' gives 0.2, and the X margin is zero. After that the junction series is reset, the tiler
    ''' formats the stack against this graph if a tiler exists, and CheckChanges runs last.
    ''' </summary>
    Public Sub FormatStackedGraphs()
        GraphAxisY.WholeRange.SideMarginsValue = (GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue) * 0.001
        GraphAxisY2.WholeRange.SideMarginsValue = (GraphAxisY2.VisualRange.MaxValue - GraphAxisY2.VisualRange.MinValue) * 0.001
        GraphAxisX.WholeRange.SideMarginsValue = 0
        ResetJunctionSeries()
        If docGraphTiler IsNot Nothing Then docGraphTiler.GraphTilerMainUC1.FormatStackedGraphs(Me)
        CheckChanges()
    End Sub

    Public Sub ZoomStackedGraphs()
        If docGraphTiler Is Nothing Then Exit Sub
        docGraphTiler.GraphTilerMainUC1.ZoomStackedGraphs(Me)
    End Sub

    Private Sub tb_gr_ShowHeader_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles tb_gr_ShowHeader.Click
        ' The header flag is flipped before FormatStackedGraphs so the reformat uses the new
        ' header state.
        docGraphTiler.ShowHeader = Not docGraphTiler.ShowHeader
        FormatStackedGraphs()
    End Sub

    Private Sub SLD_AnimateTime_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles sld_AnimateTime.Scroll
    End Sub

    ''' <summary>
    ''' The checkbox Tag, "X", "Y" or "Y2", picks the axis. Any other Tag only toggles whether the
    ''' three text boxes are enabled.
    ''' </summary>
    Private Sub chkAutoScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoScale.CheckedChanged
        txtMin.Enabled = Not chkAutoScale.Checked
        txtMax.Enabled = Not chkAutoScale.Checked
        txtMajor.Enabled = Not chkAutoScale.Checked
        ' GraphReset runs before the text boxes are read, so they show the recalculated automatic
        ' range; writing them there changes no axis.
        If chkAutoScale.Checked Then
            ' doTextchange is turned off while the boxes are written, then set back to the value
            ' it held before, not forced to True.
            Dim KeepTextchange As Boolean = doTextchange
            doTextchange = False
            Select Case chkAutoScale.Tag.ToString
                Case "X"
                    GraphReset(GraphAreaEnum.XAxisScale)
                    txtMin.Text = CStr(GraphAxisX.WholeRange.MinValue)
                    txtMax.Text = CStr(GraphAxisX.WholeRange.MaxValue)
                    txtMajor.Text = CStr(GraphAxisX.NumericScaleOptions.GridSpacing)
                    GraphGraphset.Format.AutoScaleX = chkAutoScale.Checked
                    AutoScaleX = chkAutoScale.Checked
                Case "Y"
                    GraphReset(GraphAreaEnum.YAxisScale)
                    txtMin.Text = CStr(GraphAxisY.WholeRange.MinValue)
                    txtMax.Text = CStr(GraphAxisY.WholeRange.MaxValue)
                    txtMajor.Text = CStr(GraphAxisY.NumericScaleOptions.GridSpacing)
                    GraphGraphset.Format.AutoScaleY = chkAutoScale.Checked
                    AutoScaleY = chkAutoScale.Checked
                Case "Y2"
                    GraphReset(GraphAreaEnum.Yaxis2Scale)
                    txtMin.Text = CStr(GraphAxisY2.WholeRange.MinValue)
                    txtMax.Text = CStr(GraphAxisY2.WholeRange.MaxValue)
                    txtMajor.Text = CStr(GraphAxisY2.NumericScaleOptions.GridSpacing)
                    GraphGraphset.Format.AutoScaleY2 = chkAutoScale.Checked
                    AutoScaleY2 = chkAutoScale.Checked
            End Select
            doTextchange = KeepTextchange
        Else
            ' Turning auto-scale off only records the flag on the graph set and the form. The axis
            ' and text boxes keep their current values, so the user edits from the last automatic
            ' range.
            Select Case chkAutoScale.Tag.ToString
                Case "X"
                    GraphGraphset.Format.AutoScaleX = chkAutoScale.Checked
                    AutoScaleX = chkAutoScale.Checked
                Case "Y"
                    GraphGraphset.Format.AutoScaleY = chkAutoScale.Checked
                    AutoScaleY = chkAutoScale.Checked
                Case "Y2"
                    GraphGraphset.Format.AutoScaleY2 = chkAutoScale.Checked
                    AutoScaleY2 = chkAutoScale.Checked
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Base 10 is set in both branches. The zero level is hidden only on the log axis, since zero
    ''' has no logarithm. ShowData then redraws with the new scale.
    ''' </summary>
    Private Sub chkLogarithmic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLogarithmic.CheckedChanged
        If chkLogarithmic.Checked Then
            GraphAxisY.Logarithmic = True
            GraphAxisY.LogarithmicBase = 10
            GraphAxisY.WholeRange.AlwaysShowZeroLevel = False
        Else
            GraphAxisY.Logarithmic = False
            GraphAxisY.LogarithmicBase = 10
            GraphAxisY.WholeRange.AlwaysShowZeroLevel = True
        End If
        ShowData()
    End Sub

    Private Sub tb_gr_GraphGuide_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles tb_gr_GraphGuide.Click
        ' No toggle happens while the guide form reports it is deactivating, which keeps the
        ' button from fighting the form's own hide.
        If Graph.FormGraphGuide.DeActivating Then Exit Sub
        tb_gr_GraphGuide.Pressed = Not tb_gr_GraphGuide.Pressed
        ShowGraphGuide(tb_gr_GraphGuide.Pressed)
    End Sub
    ''' <summary>
    ''' Pending window messages are handled before the guide is shown or hidden. The guide form is
    ''' made on first use, and its loading flag stays True only while ShowAndAnimate runs at the
    ''' screen position of tsb_GraphGuide's top-left corner. Pressed is set to Show at the end
    ''' whatever state the button was in.
    ''' </summary>
    Friend Sub ShowGraphGuide(ByVal Show As Boolean)
        System.Windows.Forms.Application.DoEvents()

        If Show Then
            If Graph.FormGraphGuide Is Nothing Then Graph.FormGraphGuide = New GuideFormGraph
            Graph.FormGraphGuide.loading = True

            Graph.FormGraphGuide.TopMost = False
            Graph.FormGraphGuide.StartPosition = FormStartPosition.Manual
            Graph.FormGraphGuide.ShowAndAnimate(tsb_GraphGuide.PointToScreen(New Point(0, 0)))
            Graph.FormGraphGuide.loading = False

        Else
            If Graph.FormGraphGuide IsNot Nothing Then Graph.FormGraphGuide.HideAndAnimate()
        End If

        tb_gr_GraphGuide.Pressed = Show
    End Sub

    Private Sub Tim_GraphGuide_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tim_GraphGuide.Tick
        ' Turning off auto-show stops the timer, but this tick still runs the check below, which
        ' then fails on its last condition.
        If Not COMPDATA.GuideSettings.AutoShowGraphGuide Then
            Tim_GraphGuide.Stop()
        End If
        If Me.Parent Is Nothing Then Exit Sub
        ' These conditions use And, so every operand is checked even after one is False. Auto-show
        ' happens only when the main window has loaded, no graph exists yet, the graph results
        ' window is primary and auto-show is on.
        If FORMMDI.Loaded And Not GraphExists And FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW And COMPDATA.GuideSettings.AutoShowGraphGuide = True Then
            If FORMIterate.Visible Then Exit Sub
            ' The guide opens only while the scenario dock panel is docked left or right. The
            ' timer is stopped first, and its interval is set to 500 ms for any later restart.
            If FORMMDI.DockLayer.DockPanelScenario.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left Or FORMMDI.DockLayer.DockPanelScenario.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right Then
                Invalidate()
                Tim_GraphGuide.Stop()
                Tim_GraphGuide.Interval = 500
                System.Windows.Forms.Application.DoEvents()
                ShowGraphGuide(True)
            End If
        End If
    End Sub

    Private Sub RangeControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RangeControl1.Click
    End Sub

    Private Sub RangeControl1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RangeControl1.MouseMove
    End Sub

    ''' <summary>
    ''' The range is flagged on mouse-up, not on move, so one drag sets it once.
    ''' </summary>
    Private Sub RangeControl1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RangeControl1.MouseUp
        RangeChanged = True
    End Sub

    Private Sub GRA_Data_Scroll(ByVal sender As System.Object, ByVal e As DevExpress.XtraCharts.ChartScrollEventArgs) Handles GRA_Data.Scroll
        RangeChanged = True
    End Sub

#End Region

#Region "Time Functions"

    Private Sub lblAnimation_LocationChanged(sender As Object, e As EventArgs) Handles lblAnimation.LocationChanged
    End Sub

    ''' <summary>
    ''' A left press stores the grab point inside the label and clears PositionChanged, so a click
    ''' with no movement saves nothing. A right press opens the time-label menu at the cursor.
    ''' </summary>
    Private Sub lblAnimation_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAnimation.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            drag = True
            mousex = e.X
            mousey = e.Y
            PositionChanged = False
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Right Then
            cmTimeLabel.ShowContextMenu(lblAnimation, e.Location)
        End If
    End Sub

    Private Sub lblAnimation_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAnimation.MouseMove
        If drag Then
            ' e.X is relative to the label, which moves with each event, so adding e.X − mousex
            ' keeps the grab point under the cursor. If it was grabbed at X 10 and the next event
            ' is at X 14, the label moves 4 px right and the cursor is back at X 10 inside it.
            lblAnimation.Left = lblAnimation.Left + e.X - mousex
            lblAnimation.Top = lblAnimation.Top + e.Y - mousey
            lblAnimation.BringToFront()
            PositionChanged = True
        End If
    End Sub

    Private Sub lblAnimation_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAnimation.MouseUp
        drag = False
        ' Settings are saved only when the label was actually dragged, but ResizeMe runs on every
        ' release.
        If PositionChanged Then
            TimeSettingsSave()
        End If
        ResizeMe()
    End Sub

    ''' <summary>
    ''' The slider panels are hosted inside the menu items each time it opens. The font slider is
    ''' synced to the label's current size, rounded by CInt, so 10.5 pt shows as 10.
    ''' </summary>
    Private Sub cmTimeLabel_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmTimeLabel.Popup
        LoadTimeUnits()
        tb_gr_timeFontSize.Control = pnlFontTime
        tb_gr_TimeDecimalPlaces.Control = pnlTimeDecimals
        tblTime.Value = CInt(lblAnimation.Font.SizeInPoints)
        lblFontTime.Text = tblTime.Value
    End Sub

    Public Sub LoadTimeUnits()
        ' The unit commands are built only when the menu list is empty. Later calls keep the first
        ' list, so each command gets exactly one Click handler, and the unit then current is
        ' checked.
        If tb_gr_timeUnits.CommandLinks.Count = 0 Then
            For Each Item As AFTListItem In FORMGraphData.cmb_ProfileAnimationTimeUnits.Items
                Dim Link As New C1.Win.C1Command.C1CommandLink
                Dim Com As New C1.Win.C1Command.C1Command

                Com.Text = Item.Name
                Link.Command = Com
                tb_gr_timeUnits.CommandLinks.Add(Link)

                If AnimtaionTimeUnits = Item.Name Then
                    Com.Checked = True
                End If

                AddHandler Com.Click, AddressOf Timeunitclicked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works as a radio group: every unit is unchecked, the clicked one is checked, and its text
    ''' becomes the unit. The label is then redrawn and the setting saved.
    ''' </summary>
    Public Sub Timeunitclicked(ByVal o As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        For Each Link As C1.Win.C1Command.C1CommandLink In tb_gr_timeUnits.CommandLinks
            Link.Command.Checked = False
        Next

        e.CallerLink.Command.Checked = True
        AnimtaionTimeUnits = e.CallerLink.Command.Text
        UpdateTime()

        TimeSettingsSave()
    End Sub

    Public Sub UpdateTime()
        Dim Time As Single
        Dim stoptime As Single
        Dim starttime As Single
        Dim Deci As String
        ' CurrentTime is converted between the transient control's time unit and the chosen
        ' animation unit through UNITS.ConvertValue.
        Time = UNITS.ConvertValue(TransObjTypeEnum.TransObjTypePipe, CurrentTime, AnimtaionTimeUnits, COMPDATA.TransientControl.TimeUnits)
        stoptime = UNITS.ConvertValue(TransObjTypeEnum.TransObjTypePipe, COMPDATA.TransientControl.StopTime, AnimtaionTimeUnits, COMPDATA.TransientControl.TimeUnits)
        starttime = UNITS.ConvertValue(TransObjTypeEnum.TransObjTypePipe, COMPDATA.TransientControl.StartTime, AnimtaionTimeUnits, COMPDATA.TransientControl.TimeUnits)

        ' The decimal count comes from lblTimeDecimals' text through Val and CInt and is used in
        ' an "N" format. With 2, 12.3456 shows as 12.35. N also adds culture group separators, so
        ' 1234.5 with 1 decimal reads "1,234.5" under en-US.
        Deci = CInt(Val(Me.lblTimeDecimals.Text))
        lblAnimation.Text = "Time (" & AnimtaionTimeUnits & "): " & Time.ToString("N" & Deci)
    End Sub


    Private Sub tbTimeDecimals_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles tbTimeDecimals.Scroll
        ' The label text must be set before UpdateTime, because UpdateTime reads its decimal count
        ' from that label.
        lblTimeDecimals.Text = tbTimeDecimals.Value
        UpdateTime()
        TimeSettingsSave()
    End Sub

    Private Sub tblTime_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles tblTime.Scroll
        ' The two-argument Font constructor takes the size in points, matching SizeInPoints, which
        ' the popup reads back into tblTime.
        lblAnimation.Font = New System.Drawing.Font(lblAnimation.Font.FontFamily.Name, tblTime.Value)
        lblFontTime.Text = tblTime.Value
        TimeSettingsSave()
    End Sub

    Private Sub cmTimeLabel_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmTimeLabel.Closed
        ' Closing the menu re-places the label, since the menu may have changed its size or
        ' visibility.
        SetTimeLabel()
    End Sub

    Public Sub SetTimeLabel()
        Try
            ' With no parent the label is hidden. Inside the multi-graph panel it is hidden and
            ' TimeLabelShow is cleared, so stacked graphs show no time label.
            If Me.Parent Is Nothing Then
                lblAnimation.Visible = False
            Else

                If Me.Parent.Name = pnlMultiGraph.Name Then
                    lblAnimation.Visible = False
                    TimeLabelShow = False
                Else

                    Select Case AnimationType
                        Case paramValEnum.paramValAnimateSolver, paramValEnum.paramValAnimateOutfile
                            ' For solver or output-file animation, the label moves into pnlTime
                            ' and goes back to the saved TimeLabelLocX and TimeLabelLocY.
                            pnlTime.Controls.Add(lblAnimation)
                            If lblAnimation.Top <> TimeLabelLocY Then lblAnimation.Top = TimeLabelLocY
                            If lblAnimation.Left <> TimeLabelLocX Then lblAnimation.Left = TimeLabelLocX
                            lblAnimation.BackColor = Color.White

                            If lblAnimation.Visible Then
                                ' A visible label is clamped in order: right edge within GRA_Data
                                ' width minus 4, then left and top at least 10, then bottom within
                                ' pnlTime height minus 10. With width 500, label width 120 and
                                ' Left 420, 420 + 120 + 4 > 500 gives Left 376. Because the left
                                ' clamp runs after the right one, it wins for a label wider than
                                ' the chart.
                                If lblAnimation.Left + lblAnimation.Width + 4 > GRA_Data.Width Then lblAnimation.Left = GRA_Data.Width - lblAnimation.Width - 4
                                If lblAnimation.Left < 10 Then lblAnimation.Left = 10
                                If lblAnimation.Top < 10 Then lblAnimation.Top = 10
                                If lblAnimation.Top + lblAnimation.Height + 10 > pnlTime.Height Then lblAnimation.Top = pnlTime.Height - lblAnimation.Height - 10
                            Else
                                ' A hidden label makes the show button visible, takes its
                                ' visibility from the button's check, and is placed at the
                                ' bottom-right corner.
                                tb_gr_TimeShow.Visible = True
                                lblAnimation.Visible = tb_gr_TimeShow.Checked
                                lblAnimation.Left = GRA_Data.Width - lblAnimation.Width
                                lblAnimation.Top = Me.Height - lblAnimation.Height
                            End If
                            lblAnimation.BringToFront()
                        Case Else
                            lblAnimation.Visible = False
                            tb_gr_TimeShow.Visible = False

                    End Select
                End If
                lblAnimation.Invalidate()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub lblAnimation_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAnimation.MouseEnter
        lblAnimation.Cursor = Cursors.Hand
    End Sub
    Private Sub lblAnimation_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAnimation.MouseHover
        lblAnimation.Cursor = Cursors.Hand
    End Sub
    Private Sub lblAnimation_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAnimation.MouseLeave
        lblAnimation.Cursor = Cursors.Default
    End Sub

    Private Sub tb_gr_TimeShow_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles tb_gr_TimeShow.Click
        Dim check As Boolean
        ' The new state is the opposite of this graph's button. It is written to every graph from
        ' FORMGraph.GetGraphs and each one saves its settings, so graphs that differed end up the
        ' same. ResizeMe runs only for this graph.
        check = Not tb_gr_TimeShow.Checked
        For Each GraphItem As GraphForm In FORMGraph.GetGraphs
            GraphItem.tb_gr_TimeShow.Checked = check
            GraphItem.lblAnimation.Visible = check
            GraphItem.TimeSettingsSave()
        Next
        ResizeMe()
    End Sub
#End Region

End Class
