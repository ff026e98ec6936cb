' Resets a chart user control to an empty graph, rebuilds its toolbar and context menus, and draws
' junction markers as vertical constant lines with a labelled point series. clear is the central
' reset: it empties axes, series, errors and junction data, replaces the graph set, then assigns
' GraphExists so the property setter updates command states. AddJunctionLabels turns
' JunctionLabels into the markers and reads the Y axis ranges when it runs. ShowJunctionLabels
' toggles the markers. Visual range changes rerun ResetJunctionSeries and ZoomStackedGraphs only
' when RangeChanged is set. TimeSettingsApply and TimeSettingsSave copy the time label settings
' between the shared TimeLabel values and the controls.
Imports System.ComponentModel
Imports DevExpress.XtraCharts
Imports DevExpress.Utils

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Alpha 140 of 255 makes the fill about 55% opaque; the border below uses alpha 89, about 35%.
    ''' </summary>
    Private Shared ReadOnly selectionRectColor As Color = Color.FromArgb(140, Color.FromArgb(255, 255, 225))
    Private Shared ReadOnly selectionRectBorderColor As Color = Color.FromArgb(89, Color.FromArgb(12231936))

    Friend Property CheckedOtherGraphs As Boolean


    Friend Property docTabMain As DevExpress.XtraBars.Docking2010.Views.BaseDocument
    Friend Property DocPanel As DevExpress.XtraBars.Docking.DockPanel





    ''' <summary>
    ''' Pushes the stored TimeLabel settings onto the label and its toolbar controls, then refreshes
    ''' the text through UpdateTime; only the font size changes, and the family is kept.
    ''' </summary>
    Public Sub TimeSettingsApply()
        lblTimeDecimals.Text = TimeLabelDecimals
        lblAnimation.Font = New Font(lblAnimation.Font.FontFamily.Name, TimeLabelFontSize)
        lblAnimation.Left = TimeLabelLocX
        lblAnimation.Top = TimeLabelLocY
        tb_gr_TimeShow.Checked = TimeLabelShow
        lblAnimation.Visible = TimeLabelShow
        UpdateTime()
    End Sub
    Public Sub TimeSettingsSave()
        ' Val reads the leading number and gives 0 for text without one, so "3x" saves 3 and "x"
        ' saves 0.
        TimeLabelDecimals = Val(lblTimeDecimals.Text)
        TimeLabelUnits = AnimtaionTimeUnits
        TimeLabelFontSize = lblAnimation.Font.Size
        TimeLabelLocX = lblAnimation.Left
        TimeLabelLocY = lblAnimation.Top
        TimeLabelShow = tb_gr_TimeShow.Checked
        ' Runs after every value is stored, so CheckChanges sees the new settings.
        CheckChanges()
    End Sub

    <Bindable(True)>
    Public Property GraphName() As String
        Get
            ' A graph set with an empty name falls back to GraphHeaderNoTime.
            If GraphGraphset.Name = "" Then
                Return GraphHeaderNoTime
            Else
                Return GraphGraphset.Name
            End If


        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Friend Property GraphExists() As Boolean
        Get
            Return mGraphExists
        End Get
        Set(ByVal value As Boolean)

            ' The loop first sets every command in the holder to the new value; the lines after it
            ' then override particular commands whatever the value.
            mGraphExists = value
            Dim Cmd As C1.Win.C1Command.C1Command

            For Each Cmd In C1CommandHolder1.Commands
                Cmd.Enabled = mGraphExists
            Next


            ' Without junction labels the overlay toggle is unchecked and disabled, even when a
            ' graph exists.
            If JunctionLabels.Count = 0 Then
                tb_Gr_ShowJctOverlay.Checked = False
                tb_Gr_ShowJctOverlay.Enabled = False
            End If

            ' This only enables the command; when there is no output, it keeps the state the loop
            ' gave it.
            If OutputData.IsThereOutput Then
                tb_GR_SelectGraphData.Enabled = True
            End If

            cmGraph.Enabled = True

            tb_gr_SaveOverwrite.Enabled = False

            tb_gr_AddNewTab.Enabled = True

            ' The secondary Y axis command appears only when that axis exists and has a non-empty
            ' title, and the primary command is then labelled "Y-Axis (Primary)".
            If GraphAxisY2 Is Nothing Then
                tb_gr_FmtAxisY2.Enabled = False
                tb_gr_FmtAxisY2.Visible = False
                tb_gr_FmtAxisY.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Y-Axis", "", "", "", "") & "..."
            Else
                If GraphAxisY2.Title.Text = "" Then
                    tb_gr_FmtAxisY2.Enabled = False
                    tb_gr_FmtAxisY2.Visible = False
                    tb_gr_FmtAxisY.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Y-Axis", "", "", "", "") & "..."
                Else
                    tb_gr_FmtAxisY2.Enabled = True
                    tb_gr_FmtAxisY2.Visible = True
                    tb_gr_FmtAxisY.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Y-Axis  (Primary)", "", "", "", "") & "..."
                End If
            End If

            tb_gr_GraphGuide.Enabled = True

            tb_gr_timeFontSize.Visible = True
            tb_gr_TimeShow.Visible = True
            tb_gr_timeUnits.Visible = True
            tb_gr_TimeDecimalPlaces.Visible = True
            tb_gr_ShowPointMarkers.Visible = False
            ' Point markers cannot be toggled on a SwiftPlotDiagram.
            If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
                tb_gr_ShowPointMarkers.Enabled = False
            End If
            If GenerationDetails = "" Then
                tb_gr_GenerationDetails.Visible = False
            Else
                tb_gr_GenerationDetails.Visible = True
            End If

            ' The feature flag swaps which copy-data command is visible: the context-menu one or
            ' the toolbar one.
            If EnableMisaVoFeatures = True Then
                tb_GR_CopyData.Visible = False
                cmCopyData.Visible = True
            Else
                tb_GR_CopyData.Visible = True
                cmCopyData.Visible = False
            End If
        End Set
    End Property


    ''' <summary>
    ''' Returns the control to an empty graph. With KeepErrors, ErrorMessages is kept and the first
    ''' message is put back into lblError's text, but the label stays hidden from the earlier line.
    ''' </summary>
    Public Sub clear(Optional ByVal KeepErrors As Boolean = False)
        Dim ctlIndex As Integer
        GraphAxisY2Clear()

        GraphFormatIndexes.Clear()
        GenerationDetails = ""
        GraphAxisY.Logarithmic = False
        GraphAxisY.LogarithmicBase = 10
        GraphAxisY.WholeRange.AlwaysShowZeroLevel = True
        chkLogarithmic.Checked = False
        GraphGrTransObj.FRMGraph = Me

        ' Removes every child except index 0, looping backwards so the remaining indices stay
        ' valid while removing.
        If Me.pnlMultiGraph.Controls.Count > 1 Then
            For ctlIndex = Me.pnlMultiGraph.Controls.Count - 1 To 1 Step -1
                Me.pnlMultiGraph.Controls.RemoveAt(ctlIndex)
            Next
        End If
        AnimationMode = AnimationModeEnum.AnimationModeNotUsed
        GraphHeader.Text = ""
        lblError.Visible = False
        lblError.Text = ""
        btnError.Visible = False
        lstData.Nodes.Clear()

        If KeepErrors Then
            If ErrorMessages.Count > 0 Then
                lblError.Text = ErrorMessages(0)
            End If
        Else
            ErrorMessages.Clear()
        End If

        JunctionLabels.Clear()
        ' When the constant line collection is Nothing, there is nothing to clear.
        If GraphAxisX.ConstantLines Is Nothing Then
        Else
            GraphAxisX.ConstantLines.Clear()
        End If
        ' Any diagram that is not an XYDiagram is cast to SwiftPlotDiagram, and any exception from
        ' clearing the secondary axes is swallowed.
        Try


            If GRA_Data.Diagram Is Nothing Then
            Else
                If TypeOf GRA_Data.Diagram Is XYDiagram Then
                    CType(GRA_Data.Diagram, XYDiagram).SecondaryAxesY.Clear()
                Else
                    CType(GRA_Data.Diagram, SwiftPlotDiagram).SecondaryAxesY.Clear()
                End If
            End If

        Catch ex As Exception

        End Try

        GraphGraphset.Name = ""

        ' The fresh graph set gets its own format object and a PropertiesChanged handler, so later
        ' edits reach GraphPropertiesChanged.
        GraphGraphset = New CGraphSet
        GraphGraphset.Format = New CGraphSetFormat
        AddHandler GraphGraphset.PropertiesChanged, New CGraphSet.PropertiesChangedEventHandler(AddressOf GraphPropertiesChanged)
        GRA_Data.Series.Clear()
        GRA_Data.AnnotationRepository.Clear()
        GRA_Data.BackColor = Color.White
        GRA_Data.Legend.Visibility = DefaultBoolean.True
        GRA_Data.PaletteName = "Default"

        ' The visual range is first opened to the full Double range and then set to Auto, so the
        ' chart recomputes it from the next data.
        GraphAxisX.VisualRange.MaxValue = Double.MaxValue
        GraphAxisX.VisualRange.MinValue = Double.MinValue
        GraphAxisY.VisualRange.MaxValue = Double.MaxValue
        GraphAxisY.VisualRange.MinValue = Double.MinValue
        GraphAxisX.VisualRange.Auto = True
        GraphAxisY.VisualRange.Auto = True

        ' Zero side margins let the data run to the edges of the axes.
        GraphAxisY.VisualRange.AutoSideMargins = False
        GraphAxisX.VisualRange.AutoSideMargins = False
        GraphAxisX.WholeRange.SideMarginsValue = 0
        GraphAxisY.WholeRange.SideMarginsValue = 0

        ' Each assignment runs the setter. The last one, False, leaves every holder command
        ' disabled, while the setter's unconditional lines still take effect.
        GraphExists = False


        GraphExists = True
        GraphExists = False

        tsb_Graph_Results.ShowToolTips = True

        FORMMDI.UpdateGraphMenus(Me)

        ' The old toolbar is dropped from the dock and a new one is built; its CommandHolder ties
        ' its links to the same commands.
        Me.C1CommandDockTop.Controls.Clear()
        Me.tsb_Graph_Results = New C1.Win.C1Command.C1ToolBar()

        Me.tsb_Graph_Results.AccessibleName = "Tool Bar"
        Me.tsb_Graph_Results.Border.BottomEdge = False
        Me.tsb_Graph_Results.Border.LeftEdge = False
        Me.tsb_Graph_Results.Border.RightEdge = False
        Me.tsb_Graph_Results.Border.Width = 1
        Me.tsb_Graph_Results.CommandHolder = Me.C1CommandHolder1
        Me.tsb_Graph_Results.CommandLinks.Clear()
        ' The order of this array sets the order of the toolbar buttons.
        Me.tsb_Graph_Results.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink16, Me.tb_GR_CopyLNK, Me.tb_GR_CopyDataLink, Me.tb_GR_CopyDataMenuLink, Me.tb_gr_ShowDataLNK, Me.tb_Gr_LabelLNK, Me.C1CommandLink15, Me.tb_GR_LegendLink, Me.tb_gr_LegendShowCheckMarksLink5, Me.tb_gr_CrossHairLink12, Me.tb_gr_ShowRangeFinderLink, Me.tb_Gr_ShowJctOverlayLNK, Me.C1CommandLink18, Me.tb_gr_FormatLink, Me.tb_gr_SaveAsLink, Me.tb_gr_SaveLink, Me.C1CommandLink7})
        Me.tsb_Graph_Results.Location = New System.Drawing.Point(0, 0)
        Me.tsb_Graph_Results.Movable = False
        Me.tsb_Graph_Results.Name = "tsb_Graph_Results"
        Me.tsb_Graph_Results.Size = New System.Drawing.Size(500, 24)
        Me.tsb_Graph_Results.Text = "tsb_GraphResults"
        Me.tsb_Graph_Results.Wrap = True

        Me.tsb_Graph_Results.VisualStyle = FORMMenus.MDIStyle

        Me.tsb_GraphGuide.VisualStyle = FORMMenus.MDIStyle
        Me.C1CommandDockTop.Controls.Add(tsb_Graph_Results)


        ' A new context menu instance replaces the old one, so the Enabled state the setter gave
        ' the old cmGraph is not carried over.
        cmGraph = New C1.Win.C1Command.C1ContextMenu
        cmGraph.CommandLinks.Clear()
        cmGraph.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {C1CommandLink17, C1CommandLink11, C1CommandLink13, C1CommandLink10, C1CommandLink1, C1CommandLink35, C1CommandLink2, C1CommandLink8, C1CommandLink33, C1CommandLink6, C1CommandLink12, tb_gr_LegendLinkXX, tb_gr_LegendShowCheckMarksLinkXX, tb_gr_CrossHairLink, C1CommandLink9, C1CommandLink4, C1CommandLink5, C1CommandLink14})
        cmGraph.Name = "cmGraph"
        cmGraph.ShortcutText = ""
        cmGraph.Text = "Graph Options"
        cmGraph.VisualStyle = FORMMenus.MDIStyle

        cmTimeLabel = New C1.Win.C1Command.C1ContextMenu
        cmTimeLabel.CommandLinks.Clear()
        cmTimeLabel.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {C1CommandLink23, C1CommandLink31, C1CommandLink30, tb_gr_TimeResetLink32})
        cmTimeLabel.Name = "cmTimeLabel"
        cmTimeLabel.ShortcutText = ""
        cmTimeLabel.VisualStyle = FORMMenus.MDIStyle


        CheckedOtherGraphs = False
        lblFormat.Visible = False

        lblAnimation.Visible = False

        ' These toolbar commands host the panels as embedded controls; the panels are then sent to
        ' the back of the z-order.
        tb_gr_timeFontSize.Control = pnlFontTime
        tb_gr_TimeDecimalPlaces.Control = pnlTimeDecimals
        tb_gr_Text.Control = pnlText
        tb_gr_Font.Control = pnlFont
        tb_gr_Scale.Control = pnlScale
        tb_gr_LegendAlign.Control = pnlLegend

        pnlFontTime.SendToBack()
        pnlTimeDecimals.SendToBack()
        pnlText.SendToBack()
        pnlFont.SendToBack()
        pnlScale.SendToBack()
        pnlLegend.SendToBack()
        ' Hidden until their command shows them.
        pnlText.Visible = False
        pnlFont.Visible = False
        pnlScale.Visible = False
        pnlLegend.Visible = False
        AnimationType = paramValEnum.paramValMaxMin
        ShowTime = False


        GraphsToAnimate.Clear()

        ' Animation state is reset: no graphs queued and scenario index 0.
        CurrentScenarioIndex = 0



    End Sub


    ''' <summary>
    ''' With two or more series, moves the last series into a new pane with its own new secondary X
    ''' and Y axes. With 3 series, series 2 gets the pane. Each call adds another pane and pair of
    ''' axes.
    ''' </summary>
    Public Sub PutSeriesOnPanel()
        Dim S1 As Series
        Dim myViewU As LineSeriesView
        Dim DiagramU As XYDiagram

        If GRA_Data.Series.Count > 1 Then
            S1 = GRA_Data.Series(GRA_Data.Series.Count - 1)
            DiagramU = GRA_Data.Diagram

            DiagramU.SecondaryAxesX.Add(New SecondaryAxisX("My Axis X"))
            DiagramU.SecondaryAxesY.Add(New SecondaryAxisY("My Axis Y"))
            DiagramU.Panes.Add(New XYDiagramPane("My Pane"))

            myViewU = S1.View

            myViewU.AxisX = DiagramU.SecondaryAxesX(DiagramU.SecondaryAxesX.Count - 1)
            myViewU.AxisY = DiagramU.SecondaryAxesY(DiagramU.SecondaryAxesY.Count - 1)
            myViewU.Pane = DiagramU.Panes(DiagramU.Panes.Count - 1)
        End If
    End Sub

    Public Sub ShowJunctionOverlay(ByVal show As Boolean)

    End Sub

    Public Property AnnotationMode() As Boolean

    ''' <summary>
    ''' Keeps the property and the main menu's label toggle in step.
    ''' </summary>
    Public Sub SetAnnotationMode(ByVal mode As Boolean)


        AnnotationMode = mode

        FORMMenus.tb_Gr_Label.Checked = mode

    End Sub

    Sub SetDottedPlots()
    End Sub



    ''' <summary>
    ''' Rebuilds the junction markers from JunctionLabels. With no labels it only unchecks and
    ''' disables the overlay toggle.
    ''' </summary>
    Public Sub AddJunctionLabels()

        Dim counter As Integer

        If JunctionLabels.Count > 0 Then


            ' Clears every constant line on the X axis, not only earlier junction lines.
            GraphAxisX.ConstantLines.Clear()


            ' The previous junction series is removed first, so repeated calls never leave two of
            ' them.
            If Jseries IsNot Nothing AndAlso GRA_Data.Series.Contains(Jseries) Then
                GRA_Data.Series.Remove(Jseries)
            End If
            Jseries = New Series()

            Jseries.ChangeView(ViewType.Point)


            ' Keying on XValue sorts the labels by ascending X, and the first label at a given X
            ' wins. With J3 and J7 both at 5.0, only J3 is drawn.
            Dim jutsDictionary As New SortedDictionary(Of Single, JunctionLabelData)
            For Each jct As JunctionLabelData In JunctionLabels
                If jutsDictionary.ContainsKey(jct.XValue) Then Continue For
                jutsDictionary.Add(jct.XValue, jct)
            Next

            For Each jct As JunctionLabelData In jutsDictionary.Values
                ' A label with JctIndex 0 gets neither a line nor a point.
                If jct.JctIndex = 0 Then Continue For

                Dim CL As New ConstantLine()
                counter += 1
                CL.AxisValue = jct.XValue
                CL.ShowInLegend = False
                CL.LegendText = "J" & JctObj(jct.JctIndex).Number

                CL.Color = Color.Orange
                CL.LineStyle.DashStyle = DashStyle.Solid
                CL.LineStyle.Thickness = 1

                CL.ShowBehind = True


                ' The point sits 2% of the whole Y range below its top: a range of 0 to 100 gives
                ' offset 2 and y 98. Below 400 px height the offset is 5% of the visible range:
                ' visible 0 to 50 gives 2.5, and y is still measured from the whole range's
                ' maximum, so it is 97.5.
                Dim offset As Double = (GraphAxisY.WholeRange.MaxValue - GraphAxisY.WholeRange.MinValue) * 0.02
                If Me.Height < 400 Then offset = (GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue) * 0.05

                GraphSeriesAddPoint(Jseries, jct.XValue, GraphAxisY.WholeRange.MaxValue - offset, True)
                ' The point just added carries the junction text in its Tag.
                Jseries.Points(Jseries.Points.Count - 1).Tag = "J" & JctObj(jct.JctIndex).Number


                GraphAxisX.ConstantLines.Add(CL)


            Next

            ' The junction series stays out of the legend and the crosshair, and its markers are
            ' size 1. It is added to the chart only after all points exist.
            Jseries.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True
            Jseries.Label.ResolveOverlappingMode = ResolveOverlappingMode.JustifyAllAroundPoint
            Jseries.Label.ResolveOverlappingMinIndent = 10
            Jseries.Name = "Junctions"
            Jseries.Tag = "Junctions"
            Jseries.ShowInLegend = False
            Jseries.CrosshairEnabled = DefaultBoolean.False
            CType(Jseries.View, PointSeriesView).Color = Color.DimGray
            CType(Jseries.View, PointSeriesView).PointMarkerOptions.Size = 1
            GRA_Data.Series.Add(Jseries)


            ' Runs once the series is in the chart.
            ResetJunctionSeries()


            tb_Gr_ShowJctOverlay.Checked = True
            tb_Gr_ShowJctOverlay.Enabled = True
        Else
            tb_Gr_ShowJctOverlay.Checked = False
            tb_Gr_ShowJctOverlay.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Sets the visibility of every constant line on the X axis. When Jseries is Nothing it returns
    ''' after the lines.
    ''' </summary>
    Public Sub ShowJunctionLabels(ByVal show As Boolean)

        Dim CL As ConstantLine
        For Each CL In GraphAxisX.ConstantLines
            CL.Visible = show
        Next
        If Jseries Is Nothing Then Return
        Jseries.Visible = show

    End Sub


    ''' <summary>
    ''' Integer.TryParse on the value's text: "12" is true, while "3.0" and values beyond the
    ''' Integer range are false.
    ''' </summary>
    Public Function IsInteger(ByVal value As Object) As Boolean
        Dim result As Integer
        If Integer.TryParse(value.ToString(), result) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub GRA_Data_AxisVisualRangeChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraCharts.AxisRangeChangedEventArgs) Handles GRA_Data.AxisVisualRangeChanged
        ' The flag is cleared before the calls, so one set of RangeChanged gives one refresh, and
        ' range changes while it is False are ignored.
        If RangeChanged = True Then
            RangeChanged = False

            ResetJunctionSeries()
            ZoomStackedGraphs()
        End If
    End Sub

End Class
