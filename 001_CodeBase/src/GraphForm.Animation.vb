
Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Bleed and discharge operating points marked on a pump graph (series index, point index,
    ''' value).
    ''' </summary>
    Friend Property MSPRecords As New List(Of SeriesAndPointIndex)

    ''' <summary>Steps the animation while it plays.</summary>
    Private WithEvents AnimationTimer As New System.Windows.Forms.Timer

#Region "Graphs of the window"

    ''' <summary>
    ''' This graph followed by the graphs stacked under it in pnlMultiGraph.
    ''' </summary>
    Friend Function GetGraphs() As List(Of GraphForm)
        Dim graphs As New List(Of GraphForm)
        graphs.Add(Me)
        For Each c As Control In pnlMultiGraph.Controls
            If TypeOf c Is GraphForm AndAlso c IsNot Me Then graphs.Add(CType(c, GraphForm))
        Next
        Return graphs
    End Function

    ''' <summary>
    ''' Runs when the graph set's name or settings change: the tab caption follows the graph
    ''' name, and the save buttons and tab icons are brought up to date.
    ''' </summary>
    Friend Sub GraphPropertiesChanged(ByVal GS As CGraphSet)
        If docTabMain IsNot Nothing AndAlso Me.Dock = DockStyle.Fill Then docTabMain.Caption = GraphName
        ' A graph not yet placed in a graph tab has no tab, tiler or format window to update.
        If docGraphTiler Is Nothing Or docTabMain Is Nothing Then Exit Sub
        If FORMGraphFormatting Is Nothing Then Exit Sub
        CheckChanges()
        If FormGraphTabber IsNot Nothing Then FormGraphTabber.SetTabStyles()
    End Sub

#End Region

#Region "Titles"

    ''' <summary>
    ''' Units part of a generated axis title, the text in its last brackets: "Pressure (psia)"
    ''' gives "psia". "" when the title has none.
    ''' </summary>
    Friend Function GraphTitleGetUnits(ByVal TitleTag As String) As String
        If TitleTag Is Nothing Then Return ""
        Dim open As Integer = TitleTag.LastIndexOf("(")
        Dim close As Integer = TitleTag.LastIndexOf(")")
        If open < 0 Or close <= open Then Return ""
        Return TitleTag.Substring(open + 1, close - open - 1).Trim
    End Function

    ''' <summary>
    ''' Parameter part of a generated axis title, the text before its units: "Pressure (psia)"
    ''' gives "Pressure".
    ''' </summary>
    Friend Function GraphTitleGetParm(ByVal TitleTag As String) As String
        If TitleTag Is Nothing Then Return ""
        Dim open As Integer = TitleTag.LastIndexOf("(")
        If open < 0 Then Return TitleTag.Trim
        Return TitleTag.Substring(0, open).Trim
    End Function

    ''' <summary>
    ''' The title of an axis without the units the graph appends to it (the axis Tag), for editing;
    ''' the header without its second line.
    ''' </summary>
    Friend Function GraphTitleStripUnits(ByVal Area As GraphAreaEnum) As String
        Dim ax As DevExpress.XtraCharts.Axis2D = Nothing
        Select Case Area
            Case GraphAreaEnum.XAxis
                ax = GraphAxisX
            Case GraphAreaEnum.YAxis
                ax = GraphAxisY
            Case GraphAreaEnum.YAxis2
                ax = GraphAxisY2
            Case GraphAreaEnum.Header
                If GraphHeader.Text.Contains(ControlChars.CrLf) Then Return GraphHeader.Text.Substring(0, GraphHeader.Text.IndexOf(ControlChars.CrLf))
                Return GraphHeader.Text
        End Select
        If ax Is Nothing Then Return ""
        Dim t As String = ax.Title.Text
        If ax.Tag IsNot Nothing AndAlso ax.Tag.ToString <> "" AndAlso t.EndsWith(ax.Tag.ToString) Then
            t = t.Substring(0, t.Length - ax.Tag.ToString.Length)
        End If
        Return t.Trim
    End Function

    ''' <summary>
    ''' True when the secondary Y axis shows the same parameter in the same units as the primary
    ''' one; its scale then follows the primary axis.
    ''' </summary>
    Friend Function SameYParameterCheck() As Boolean
        If GraphAxisY2 Is Nothing Then Return False
        If GraphAxisY.Title.Tag Is Nothing Or GraphAxisY2.Title.Tag Is Nothing Then Return False
        If GraphAxisY2.Title.Text = "" Then Return False
        Dim t1 As String = GraphAxisY.Title.Tag.ToString
        Dim t2 As String = GraphAxisY2.Title.Tag.ToString
        Return GraphTitleGetParm(t1) = GraphTitleGetParm(t2) And GraphTitleGetUnits(t1) = GraphTitleGetUnits(t2)
    End Function

    ''' <summary>
    ''' Gives the secondary Y axis the range of the primary one when both show the same parameter.
    ''' </summary>
    Friend Sub SameYParameterSetScale()
        If Not SameYParameterCheck() Then Exit Sub
        GraphAxisY2.WholeRange.MinValue = GraphAxisY.WholeRange.MinValue
        GraphAxisY2.WholeRange.MaxValue = GraphAxisY.WholeRange.MaxValue
        GraphAxisY2.VisualRange.Auto = GraphAxisY.VisualRange.Auto
        If Not GraphAxisY.VisualRange.Auto Then
            GraphAxisY2.VisualRange.MinValue = GraphAxisY.VisualRange.MinValue
            GraphAxisY2.VisualRange.MaxValue = GraphAxisY.VisualRange.MaxValue
        End If
    End Sub

    ''' <summary>
    ''' Text of a point label: one line per title with a value, titles padded to one width so the
    ''' values line up in the label's fixed-width font.
    ''' </summary>
    Friend Function FormatAnnotText(ByVal XTitle As String, ByVal YTitle As String, ByVal Y2Title As String, ByVal ExtraTitle As String,
                                    ByVal XValue As String, ByVal YValue As String, ByVal Y2Value As String, ByVal ExtraValue As String) As String
        Dim titles As String() = {XTitle, YTitle, Y2Title, ExtraTitle}
        Dim values As String() = {XValue, YValue, Y2Value, ExtraValue}
        Dim w As Integer = 0
        For i As Integer = 0 To 3
            If values(i) <> "" And titles(i).Length > w Then w = titles(i).Length
        Next
        Dim lines As New List(Of String)
        For i As Integer = 0 To 3
            If values(i) = "" Then Continue For
            lines.Add(titles(i).PadRight(w) & " : " & values(i))
        Next
        Return String.Join(vbCrLf, lines)
    End Function

#End Region

#Region "Data list"

    ''' <summary>
    ''' Fills the data list: one node per series (Tag the series), one child per point (Tag the
    ''' point), in series and point order, and repaints the chart. Returns "" when done, otherwise
    ''' the error met.
    ''' </summary>
    Friend Function ShowData() As String
        Try
            lstData.BeginUpdate()
            lstData.Nodes.Clear()
            For Each s As DevExpress.XtraCharts.Series In GRA_Data.Series
                Dim sNode As New TreeNode(If(s.LegendText <> "", s.LegendText, s.Name))
                sNode.Tag = s
                For Each p As DevExpress.XtraCharts.SeriesPoint In s.Points
                    Dim pNode As New TreeNode(FormatNumber(p.NumericalArgument) & " : " & FormatNumber(p.Values(0)))
                    pNode.Tag = p
                    sNode.Nodes.Add(pNode)
                Next
                lstData.Nodes.Add(sNode)
            Next
            GRA_Data.Invalidate()
            Return ""
        Catch ex As Exception
            Return ex.Message
        Finally
            lstData.EndUpdate()
        End Try
    End Function

    Private Shared Function FormatNumber(ByVal v As Double) As String
        Return Commonnumbers.FormattedNumber(v, v, v, OutputData.Digits)
    End Function

    ''' <summary>
    ''' With the data panel shown, fills the list and marks the selected point on the graph;
    ''' otherwise removes the point mark.
    ''' </summary>
    Friend Sub ShowDataPointData(ByVal Show As Boolean)
        If Show And panelData.Visible Then
            ShowData()
            If lstData.SelectedNode IsNot Nothing Then MarkDataPoint(lstData.SelectedNode)
        ElseIf CurrentPointAnnotation IsNot Nothing Then
            GRA_Data.Annotations.Remove(CurrentPointAnnotation)
            CurrentPointAnnotation = Nothing
        End If
    End Sub

    Private Sub MarkDataPoint(ByVal node As TreeNode)
        If node Is Nothing OrElse node.Level <> 1 Then Exit Sub
        Dim s As DevExpress.XtraCharts.Series = CType(node.Parent.Tag, DevExpress.XtraCharts.Series)
        MaxSelectedSeriesIndex = GRA_Data.Series.IndexOf(s)
        CreateMaximumAnnotation(CType(node.Tag, DevExpress.XtraCharts.SeriesPoint))
    End Sub

    Friend Sub lstData_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles lstData.AfterSelect
        If e Is Nothing OrElse e.Node Is Nothing Then Exit Sub
        MarkDataPoint(e.Node)
    End Sub

    Private Sub lstData_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles lstData.NodeMouseClick
        ' A click on the node already selected marks its point again.
        If e.Node Is lstData.SelectedNode Then MarkDataPoint(e.Node)
    End Sub

    Private Sub lstData_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lstData.MouseDown
        Dim node As TreeNode = lstData.GetNodeAt(e.X, e.Y)
        If node IsNot Nothing Then lstData.SelectedNode = node
    End Sub

    Private Sub panelData_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles panelData.VisibleChanged
        If panelData.Visible Then
            ShowData()
        ElseIf CurrentPointAnnotation IsNot Nothing Then
            GRA_Data.Annotations.Remove(CurrentPointAnnotation)
            CurrentPointAnnotation = Nothing
        End If
    End Sub

    Private Sub panelData_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles panelData.Resize
        lstData.Width = panelData.ClientSize.Width
    End Sub

#End Region

#Region "Series"

    ''' <summary>
    ''' Line look of a series from the default series styles: a series whose legend names a
    ''' style key (System, Composite, AOR, POR) takes that style, others the palette colour of
    ''' their index and a one-pixel solid line.
    ''' </summary>
    Friend Sub FormatSeriesLine(ByVal Index As Integer, ByVal s As DevExpress.XtraCharts.Series)
        If s Is Nothing OrElse Not TypeOf s.View Is DevExpress.XtraCharts.SwiftPlotSeriesView Then Exit Sub
        Dim v As DevExpress.XtraCharts.SwiftPlotSeriesView = CType(s.View, DevExpress.XtraCharts.SwiftPlotSeriesView)
        For Each sk As Graph.SeriesByKey In DefaultSeriesByKey
            If s.LegendText IsNot Nothing AndAlso s.LegendText.ToUpper.Contains(sk.Key.ToUpper) Then
                v.Color = sk.LineColor
                v.LineStyle.Thickness = sk.LineThick
                v.LineStyle.DashStyle = sk.LineDashStyle
                Exit Sub
            End If
        Next
        Dim entries As DevExpress.XtraCharts.PaletteEntry() = GRA_Data.GetPaletteEntries(Math.Max(Index + 1, 1))
        If Index >= 0 And Index < entries.Length Then v.Color = entries(Index).Color
        v.LineStyle.Thickness = 1
        v.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
    End Sub

#End Region

#Region "Animation"

    ''' <summary>
    ''' The animation state. Initialize sets the time slider to the saved time steps of the
    ''' transient run and shows the animation controls; Play steps through the times, Pause holds
    ''' the current time, Stop goes back to the first time, Terminate and NotUsed hide the
    ''' controls. Each step redraws the profile or gradeline at its time.
    ''' </summary>
    Friend Property AnimationMode As AnimationModeEnum
        Get
            Return mvarAnimationMode
        End Get
        Set(ByVal value As AnimationModeEnum)
            mvarAnimationMode = value
            Select Case value
                Case AnimationModeEnum.AnimationModeNotUsed, AnimationModeEnum.AnimationModeTerminate
                    AnimationTimer.Enabled = False
                    CancelAnimation = True
                    FRM_Animation.Visible = False
                Case AnimationModeEnum.AnimationModeInitialize
                    AnimationTimer.Enabled = False
                    CancelAnimation = False
                    FinishedAnimation = False
                    PauseAnimation = False
                    Dim steps As Integer = 0
                    If TransientControl.Frequency > 0 Then steps = TransientControl.TotalTimeSteps \ TransientControl.Frequency
                    LastStep = Math.Max(steps, 0)
                    sld_AnimateTime.Minimum = 0
                    sld_AnimateTime.Maximum = LastStep
                    sld_AnimateTime.Value = 0
                    CurrentStep = 0
                    FRM_Animation.Visible = True
                    AnimationSetSpeed()
                    AnimationShowStep(0)
                Case AnimationModeEnum.AnimationModePlay
                    CancelAnimation = False
                    PauseAnimation = False
                    If sld_AnimateTime.Value >= sld_AnimateTime.Maximum Then AnimationShowStep(0)
                    AnimationSetSpeed()
                    AnimationTimer.Enabled = True
                Case AnimationModeEnum.AnimationModePause
                    AnimationTimer.Enabled = False
                    PauseAnimation = True
                Case AnimationModeEnum.AnimationModeStop
                    AnimationTimer.Enabled = False
                    AnimationShowStep(0)
            End Select
            RaiseEvent AnimationStepped(Me, value)
        End Set
    End Property

    ''' <summary>
    ''' Timer interval from the speed slider: the fastest setting steps every 10 ms, each step of
    ''' the slider down adds 50 ms.
    ''' </summary>
    Private Sub AnimationSetSpeed()
        Dim slow As Integer = sld_AnimateSpeed.Maximum - sld_AnimateSpeed.Value
        DelaySpeed = 10 + 50 * Math.Max(slow, 0)
        AnimationTimer.Interval = CInt(DelaySpeed)
    End Sub

    ''' <summary>
    ''' Shows the graph at a saved time step: the time and step labels, and for a profile or
    ''' gradeline the curves at that time.
    ''' </summary>
    Private Sub AnimationShowStep(ByVal SliderStep As Integer)
        If SliderStep < sld_AnimateTime.Minimum Then SliderStep = sld_AnimateTime.Minimum
        If SliderStep > sld_AnimateTime.Maximum Then SliderStep = sld_AnimateTime.Maximum
        If sld_AnimateTime.Value <> SliderStep Then sld_AnimateTime.Value = SliderStep
        CurrentStep = SliderStep * Math.Max(TransientControl.Frequency, 1)
        CurrentTime = TransientControl.StartTimeSeconds + CurrentStep * TransientControl.TimeStepSeconds
        If UnitsExist(TransientControl.TimeUnits) Then CurrentTime = CurrentTime * Convert_From_seconds(TransientControl.TimeUnits)
        LBL_Time.Text = CurrentTime.ToString("N" & TimeLabelDecimals) & " " & TransientControl.TimeUnits
        LBL_TimeStep.Text = CStr(CurrentStep)
        Try
            ' An animation of the output takes its values from the transient output file, open
            ' while the step is drawn as while the graph was made.
            If AnimationType = paramValEnum.paramValAnimateOutfile Then TransOutFile.OpenFile(False, -1, False)
            Select Case PlotType
                Case PlotTypeEnum.PlotTypeProfile
                    GraphGrTransObj.PlotProfile(CurrentTime, CurrentStep, False)
                Case PlotTypeEnum.PlotTypeGradeline
                    GraphGrTransObj.PlotGradeline(CurrentTime, CurrentStep, False)
            End Select
        Catch ex As Exception
            WriteLog(ex)
        End Try
        If AnimationType = paramValEnum.paramValAnimateOutfile Then TransOutFile.CloseFile(False)
        UpdateTime()
        GRA_Data.Invalidate()
    End Sub

    Private Sub AnimationTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles AnimationTimer.Tick
        If CancelAnimation Or PauseAnimation Then
            AnimationTimer.Enabled = False
            Exit Sub
        End If
        If sld_AnimateTime.Value >= sld_AnimateTime.Maximum Then
            FinishedAnimation = True
            AnimationMode = AnimationModeEnum.AnimationModePause
            Exit Sub
        End If
        AnimationShowStep(sld_AnimateTime.Value + 1)
        If RecordAnimation Then RecordAnimationFrame()
        RaiseEvent AnimationStepped(Me, mvarAnimationMode)
    End Sub

    ''' <summary>
    ''' Saves the graph, drawn anew at the step it shows, as the next numbered picture of the
    ''' recording.
    ''' </summary>
    Private Sub RecordAnimationFrame()
        Invalidate(True)
        PaintNow(Me)
        Saveimage()
    End Sub

    ''' <summary>
    ''' Draws a control and all the controls in it now, before the screen is copied.
    ''' </summary>
    Private Shared Sub PaintNow(ByVal c As Control)
        c.Update()
        For Each child As Control In c.Controls
            PaintNow(child)
        Next
    End Sub

    Private Sub BTN_Play_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Play.Click
        AnimationMode = AnimationModeEnum.AnimationModePlay
    End Sub

    Private Sub BTN_Pause_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Pause.Click
        AnimationMode = AnimationModeEnum.AnimationModePause
    End Sub

    Private Sub btn_Stop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Stop.Click
        AnimationMode = AnimationModeEnum.AnimationModeStop
        AnimationMode = AnimationModeEnum.AnimationModePause
    End Sub

    Private Sub BTN_NextStep_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_NextStep.Click
        AnimationMode = AnimationModeEnum.AnimationModePause
        AnimationShowStep(sld_AnimateTime.Value + 1)
        RaiseEvent AnimationStepped(Me, mvarAnimationMode)
    End Sub

    Private Sub BTN_PreviousStep_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_PreviousStep.Click
        AnimationMode = AnimationModeEnum.AnimationModePause
        AnimationShowStep(sld_AnimateTime.Value - 1)
        RaiseEvent AnimationStepped(Me, mvarAnimationMode)
    End Sub

    Private Sub BTN_DefaultSpeed_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_DefaultSpeed.Click
        sld_AnimateSpeed.Value = (sld_AnimateSpeed.Minimum + sld_AnimateSpeed.Maximum) \ 2
        AnimationSetSpeed()
    End Sub

    ''' <summary>
    ''' Turns recording on or off. When turned on, the pictures of the step shown and of each step
    ''' played after it are saved as the numbered pictures of this recording; when turned off,
    ''' they are written as an AVI movie under the name the user gives.
    ''' </summary>
    Friend Sub BTN_Record_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Record.Click
        RecordAnimation = Not RecordAnimation
        If RecordAnimation Then
            AnimationBitmapPrefix = "GraphAnimation" & Now.Ticks
            AnimationBitmapCount = 0
            RecordAnimationFrame()
        Else
            Dim dlg As New SaveFileDialog
            dlg.Filter = "AVI Movie (*.avi)|*.avi"
            dlg.FileName = CommonFiles.ReturnValid(Me.GraphHeader.Text).Replace(" ", "")
            If dlg.ShowDialog = DialogResult.OK Then WriteAVI(dlg.FileName)
        End If
        BTN_Record.BackColor = If(RecordAnimation, Color.MistyRose, SystemColors.Control)
    End Sub

    Private Sub sld_AnimateTime_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles sld_AnimateTime.ValueChanged
        ' While playing the timer moves the slider; a user move while paused redraws the step.
        If AnimationTimer.Enabled Then Exit Sub
        If mvarAnimationMode = AnimationModeEnum.AnimationModeNotUsed Then Exit Sub
        If CurrentStep <> sld_AnimateTime.Value * Math.Max(TransientControl.Frequency, 1) Then AnimationShowStep(sld_AnimateTime.Value)
    End Sub

    Private Sub sld_AnimateSpeed_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles sld_AnimateSpeed.ValueChanged
        AnimationSetSpeed()
    End Sub

    ''' <summary>
    ''' Whether this graph shows its own time label; the graph tiler turns it off when its
    ''' toolbar shows the time for all graphs.
    ''' </summary>
    Friend Property ShowTime As Boolean
        Get
            Return _ShowTime
        End Get
        Set(ByVal value As Boolean)
            _ShowTime = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the time (in seconds) of the graphs' shared step on a time graph, as a vertical line
    ''' at that time on the X axis.
    ''' </summary>
    Friend Sub AddTimeLabel(ByVal TimeSeconds As Double)
        _ShowTimeValue = TimeSeconds
        Dim x As Double = TimeSeconds
        If AnimtaionTimeUnits IsNot Nothing AndAlso AnimtaionTimeUnits <> "" Then x = TimeSeconds / UNITS.Convert_To_seconds(AnimtaionTimeUnits)
        Dim line As DevExpress.XtraCharts.ConstantLine = Nothing
        For Each cl As DevExpress.XtraCharts.ConstantLine In GraphAxisX.ConstantLines
            If cl.Name = "TimeLabel" Then line = cl
        Next
        If line Is Nothing Then
            line = New DevExpress.XtraCharts.ConstantLine("TimeLabel", x)
            line.Color = Color.Red
            line.ShowInLegend = False
            GraphAxisX.ConstantLines.Add(line)
        End If
        line.AxisValue = x
        GRA_Data.Invalidate()
    End Sub

#End Region

#Region "Series colours"

    ''' <summary>
    ''' Colour table of the pump and system curves (SetSpecialFormat picks from it by index): the
    ''' chart palette's colours, one per index from 0.
    ''' </summary>
    Private Sub LoadSpecialFormats()
        SpecialFormats.Clear()
        Dim entries As DevExpress.XtraCharts.PaletteEntry() = GRA_Data.GetPaletteEntries(16)
        For i As Integer = 0 To entries.Length - 1
            SpecialFormats.Add(i, entries(i).Color)
        Next
        ' Indexes the curves ask for beyond the palette take black.
        For i As Integer = entries.Length To 15
            SpecialFormats.Add(i, Color.Black)
        Next
    End Sub

    ''' <summary>
    ''' Gives each maximum and minimum series ("Max ..." / "Min ...") the colour of the series it
    ''' bounds (the same legend text without the prefix), drawn dashed.
    ''' </summary>
    Private Sub resetMinMaxColors()
        For Each s As DevExpress.XtraCharts.Series In GRA_Data.Series
            If s.Name = "Junctions" OrElse s.LegendText Is Nothing Then Continue For
            Dim t As String = s.LegendText
            If Not (t.StartsWith("Max ", StringComparison.OrdinalIgnoreCase) Or t.StartsWith("Min ", StringComparison.OrdinalIgnoreCase)) Then Continue For
            Dim baseText As String = t.Substring(4)
            For Each b As DevExpress.XtraCharts.Series In GRA_Data.Series
                If b Is s OrElse b.LegendText Is Nothing Then Continue For
                If String.Compare(b.LegendText, baseText, True) = 0 Then
                    s.View.Color = b.View.Color
                    If TypeOf s.View Is DevExpress.XtraCharts.SwiftPlotSeriesView Then CType(s.View, DevExpress.XtraCharts.SwiftPlotSeriesView).LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
                    Exit For
                End If
            Next
        Next
    End Sub

#End Region

#Region "Labels"

    ''' <summary>
    ''' Label command (through CommandClick): adds a text label in the middle of the graph in the
    ''' style of the last label edited and opens the label editor on it; cancelling the editor
    ''' removes it again.
    ''' </summary>
    Private Sub tb_Gr_Label_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        Dim a As DevExpress.XtraCharts.TextAnnotation = GRA_Data.Annotations.AddTextAnnotation("A" & GRA_Data.Annotations.Count, "Label")
        a.ShapeKind = Graph.LastAnnotation.ShapeKind
        a.ConnectorStyle = Graph.LastAnnotation.ConnectorStyle
        a.BackColor = Graph.LastAnnotation.BackColor
        a.TextColor = Graph.LastAnnotation.TextColor
        a.Border.Color = Graph.LastAnnotation.BorderColor
        a.Border.Thickness = Graph.LastAnnotation.BorderThickness
        a.RuntimeMoving = True
        a.RuntimeResizing = True
        a.RuntimeAnchoring = True
        Try
            Dim pa As New DevExpress.XtraCharts.PaneAnchorPoint
            pa.AxisXCoordinate.Axis = GraphAxisX
            pa.AxisXCoordinate.AxisValue = (CDbl(GraphAxisX.VisualRange.MinValue) + CDbl(GraphAxisX.VisualRange.MaxValue)) / 2
            pa.AxisYCoordinate.Axis = GraphAxisY
            pa.AxisYCoordinate.AxisValue = (CDbl(GraphAxisY.VisualRange.MinValue) + CDbl(GraphAxisY.VisualRange.MaxValue)) / 2
            a.AnchorPoint = pa
        Catch ex As Exception
        End Try

        Dim editor As New GraphLabelEdit
        editor.CurrentLabel = a
        editor.IsNew = True
        editor.ShowDialog(Me)
        CheckChanges()
    End Sub

#End Region

#Region "Window and chart events"

    ''' <summary>
    ''' Builds the toolbar and the time label settings of a new graph window.
    ''' </summary>
    Private Sub GraphForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If DesignMode Then Exit Sub
        If GraphGrTransObj IsNot Nothing Then GraphGrTransObj.FRMGraph = Me
        tsb_Graph_Results.ShowToolTips = True
        TimeSettingsApply()
    End Sub

    ''' <summary>
    ''' Starts a drag of the legend, header or an axis title, or (on a PFA graph) a selection box
    ''' on the diagram; any click makes this the active graph.
    ''' </summary>
    Private Sub GRA_Data_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GRA_Data.MouseDown
        If (AnimationMode = AnimationModeEnum.AnimationModePlay) Then Exit Sub
        If docGraphTiler IsNot Nothing AndAlso docGraphTiler.ControllerGraphAnimationMode = AnimationModeEnum.AnimationModePlay Then Exit Sub

        startpoint = New PointF(e.X, e.Y)
        MouseDownLoc = e.Location
        If FORMGraph IsNot Me Then Graph.SetGraphForm(Me)

        If e.Button <> MouseButtons.Left Then Exit Sub
        Dim hit As DevExpress.XtraCharts.ChartHitInfo = GRA_Data.CalcHitInfo(e.Location)
        Select Case hit.HitTest
            Case DevExpress.XtraCharts.ChartHitTest.Legend
                StartLegendDrag = True
            Case DevExpress.XtraCharts.ChartHitTest.ChartTitle
                StartTitleDrag = True
            Case DevExpress.XtraCharts.ChartHitTest.AxisTitle
                If hit.Axis Is GraphAxisX Then
                    StartAxisXDrag = True
                ElseIf hit.Axis Is GraphAxisY Then
                    StartAxisYDrag = True
                ElseIf GraphAxisY2 IsNot Nothing AndAlso hit.Axis Is GraphAxisY2 Then
                    StartAxisY2Drag = True
                End If
            Case DevExpress.XtraCharts.ChartHitTest.Diagram, DevExpress.XtraCharts.ChartHitTest.Series
                ' Only PFA graphs take points by a selection box.
                If GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePFA Then
                    firstSelectionCorner = e.Location
                    lastSelectionCorner = Point.Empty
                    selectionRectangle = RectangleF.Empty
                End If
        End Select
    End Sub

    ''' <summary>
    ''' With Hot Spot on Graph checked, gives each drawn point of the data series a rectangle,
    ''' where the pointer shows the point's values (GRA_Data_MouseMove). Draws the selection box
    ''' of a PFA graph over the chart while it is dragged.
    ''' </summary>
    Private Sub GRA_Data_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles GRA_Data.Paint
        JCTrects.Clear()
        If GraphHotSpot AndAlso TypeOf GRA_Data.Diagram Is DevExpress.XtraCharts.XYDiagram2D Then
            For s As Integer = 0 To GRA_Data.Series.Count - 1
                If GRA_Data.Series(s) Is Jseries OrElse Not GRA_Data.Series(s).Visible Then Continue For
                For p As Integer = 0 To GRA_Data.Series(s).Points.Count - 1
                    Dim sp As DevExpress.XtraCharts.SeriesPoint = GRA_Data.Series(s).Points(p)
                    If sp.IsEmpty Then Continue For
                    Dim c As DevExpress.XtraCharts.ControlCoordinates = CType(GRA_Data.Diagram, DevExpress.XtraCharts.XYDiagram2D).DiagramToPoint(sp.NumericalArgument, sp.Values(0), GraphAxisX, If(CObj(GRA_Data.Series(s).View).AxisY, GraphAxisY))
                    If c.Visibility = DevExpress.Utils.DefaultBoolean.True Then JCTrects.Add(New Jrect With {.rect = New Rectangle(c.Point.X - 4, c.Point.Y - 4, 9, 9), .text = "", .point = New SeriesAndPointIndex(s, p, 0)})
                Next
            Next
        End If
        If selectionRectangle.IsEmpty Then Exit Sub
        Using b As New SolidBrush(selectionRectColor)
            e.Graphics.FillRectangle(b, selectionRectangle)
        End Using
        Using p As New Pen(selectionRectBorderColor)
            e.Graphics.DrawRectangle(p, selectionRectangle.X, selectionRectangle.Y, selectionRectangle.Width, selectionRectangle.Height)
        End Using
    End Sub

    ''' <summary>
    ''' The splitter beside the data list is drawn as a raised bar.
    ''' </summary>
    Private Sub Splitter2_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Splitter2.Paint
        ControlPaint.DrawBorder3D(e.Graphics, Splitter2.ClientRectangle, Border3DStyle.Raised)
    End Sub

    ''' <summary>
    ''' Shows the toolbar's tool tips again whenever the pointer rests on it (a graph being
    ''' animated turns them off).
    ''' </summary>
    Private Sub tsb_Graph_Results_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles tsb_Graph_Results.MouseHover
        tsb_Graph_Results.ShowToolTips = (AnimationMode <> AnimationModeEnum.AnimationModePlay)
    End Sub

#End Region

#Region "Not-shown series label"

    ''' <summary>
    ''' Removes the label listing the series that have no solution (the labels placed on the
    ''' chart by the graph functions), before the graph is drawn again.
    ''' </summary>
    Friend Sub RemoveSeriesNotShownLabel()
        For Each c As Control In GRA_Data.Controls.Cast(Of Control)().ToList()
            If TypeOf c Is Label Then
                GRA_Data.Controls.Remove(c)
                c.Dispose()
            End If
        Next
    End Sub

    ''' <summary>The not-shown label can be dragged about the chart with the left button.</summary>
    Friend Sub LabelMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            drag = True
            mousex = e.X
            mousey = e.Y
        End If
    End Sub

    Friend Sub LabelMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If Not drag Then Exit Sub
        Dim c As Control = CType(sender, Control)
        c.Left = c.Left + e.X - mousex
        c.Top = c.Top + e.Y - mousey
    End Sub

    Friend Sub LabelMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        drag = False
    End Sub

#End Region

End Class
