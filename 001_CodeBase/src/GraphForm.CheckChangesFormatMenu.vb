' Connects the DevExpress chart in this graph form to its formatting and save commands. Chart
' events relabel X-axis ticks on solutions graphs, change the cursor over chart elements and
' record the selected element in currentGraphObject. AnnotationsRemove and AnnotationsAdd work as
' a pair through the shared tempgraphset. CheckChanges compares the on-screen format with the
' graphset's original format, then updates the tab icon and the save commands. SetupFormatMenu
' fills the popup for one chart area, and clears doTextchange while it fills so the scale boxes
' don't write back to the axis.
Option Explicit On

Imports System
Imports C1.Win.C1Chart
Imports DevExpress.XtraCharts
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet.Commands
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports Northwoods.Go
Imports C1.C1Preview
Imports C1.C1Report
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Web

Imports MatLibArrow6
Imports AFT.FormControls

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

#Region " Regions New Arrow 6 "
    ''' <summary>
    ''' Replaces tick labels on the primary X axis of solutions graphs with entries from
    ''' PipeAxisXIndex. Any exception is swallowed, so a failed cast or lookup leaves the label as
    ''' the chart drew it.
    ''' </summary>
    Private Sub GRA_Data_CustomDrawAxisLabel(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.CustomDrawAxisLabelEventArgs) Handles GRA_Data.CustomDrawAxisLabel
        Try
            If Me.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageGraphSolutions Then
                If CType(e.Item.Axis, DevExpress.XtraCharts.ChartElementNamed).Name = "Primary AxisX" Then
                    If IsInteger(e.Item.AxisValue) Then
                        ' Position 0 is never used. For example, with 4 entries, axis values 1, 2
                        ' and 3 get names, while 0, 4 or a fractional value such as 2.5 get an
                        ' empty label. Both sides of And are always evaluated.
                        If Me.PipeAxisXIndex.Count > CInt(e.Item.AxisValue) And e.Item.AxisValue > 0 Then
                            e.Item.Text = Me.PipeAxisXIndex.Item(CInt(e.Item.AxisValue))
                        Else
                            e.Item.Text = ""
                        End If
                    Else
                        e.Item.Text = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does nothing while this form or the tiler is playing an animation, so the cursor keeps its
    ''' current shape. Otherwise it shows a hand over an axis, legend, title, series or series
    ''' label, and the default cursor anywhere else.
    ''' </summary>
    Private Sub OnObjectHotTracked(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.HotTrackEventArgs) Handles GRA_Data.ObjectHotTracked
        If AnimationMode = AnimationModeEnum.AnimationModePlay Or docGraphTiler.ControllerGraphAnimationMode = AnimationModeEnum.AnimationModePlay Then
            Exit Sub
        End If
        If TypeOf e.Object Is DevExpress.XtraCharts.Diagram Then
        End If
        If TypeOf e.Object Is DevExpress.XtraCharts.Axis Or _
            TypeOf e.Object Is DevExpress.XtraCharts.Legend Or _
            TypeOf e.Object Is DevExpress.XtraCharts.Title Or _
            TypeOf e.Object Is DevExpress.XtraCharts.Series Or _
            TypeOf e.Object Is DevExpress.XtraCharts.SeriesLabelBase Then
            Me.Cursor = Cursors.Hand
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Selecting the diagram is canceled, but the diagram object is still stored in
    ''' currentGraphObject like any other selected element.
    ''' </summary>
    Private Sub OnObjectSelected(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.HotTrackEventArgs) Handles GRA_Data.ObjectSelected
        If TypeOf e.Object Is DevExpress.XtraCharts.Diagram Then
            ' Cancel selection of a diagram.
            e.Cancel = True
        End If
        currentGraphObject = e.Object
    End Sub




    ''' <summary>
    ''' Two rules can override the caller's value. An empty tiler forces show to True, and a parent
    ''' named pnlMultiGraph then forces it to False, since that check runs second. The method
    ''' returns early when the visibility already matches, so the docking and layout steps below run
    ''' only on a change.
    ''' </summary>
    Public Sub ShowToolbar(ByVal show As Boolean)
        If docGraphTiler Is Nothing Then
        ElseIf docGraphTiler.Graphs.Count = 0 Then
            show = True
        End If


        If Me.Parent Is Nothing Then
        ElseIf Me.Parent.Name = "pnlMultiGraph" Then
            show = False
        End If

        If tsb_Graph_Results.Visible = show Then
            Exit Sub
        End If
        
        ' Puts the toolbar back into the top dock at the origin and gives the dock and the toolbar
        ' the same visibility. PerformLayout then resizes the toolbar under the AutoSize and Wrap
        ' settings.
        C1CommandDockTop.Controls.Add(tsb_Graph_Results)
        tsb_Graph_Results.Location = New System.Drawing.Point(0, 0)
        C1CommandDockTop.Visible = show
        tsb_Graph_Results.Visible = show
        tsb_Graph_Results.AutoSize = True
        tsb_Graph_Results.Width = 10
        tsb_Graph_Results.Wrap = True
        tsb_Graph_Results.BringToFront()
        tsb_Graph_Results.PerformLayout()
        Me.C1CommandDockTop.BackColor = FORMMDI.MDIBackColor
    End Sub

    ''' <summary>
    ''' Must run before AnnotationsAdd. It snapshots the graphset's properties and this form's
    ''' format into tempgraphset. It then moves every annotation whose name does not start with
    ''' "TEMP" (in any case, so "temp1" too) into AnnotationsSaved and clears the chart's
    ''' annotations.
    ''' </summary>
    Public Sub AnnotationsRemove()
        Me.AnnotationsSaved.Clear()
        tempgraphset.SetProperties(Me.GraphGraphset.GetProperties)
        tempgraphset.Format.SetProperties(Me)
        For Each annotation As TextAnnotation In GRA_Data.AnnotationRepository
            If annotation.Name.ToUpper().StartsWith("TEMP") Then
            Else
                Me.AnnotationsSaved.Add(annotation)
            End If
        Next
        ' Clearing runs after the loop, because removing items during the For Each would break the
        ' enumeration.
        GRA_Data.AnnotationRepository.Clear()
    End Sub

    ''' <summary>
    ''' Re-adds annotations from the format held in tempgraphset and resets Graph.LastAnnotation to
    ''' an empty one. It then clears tempgraphset's annotation list so the list does not carry over
    ''' to the next remove/add cycle.
    ''' </summary>
    Public Sub AnnotationsAdd()
        tempgraphset.Format.AnnotationsAdd(Me)
        Graph.LastAnnotation = New CGraphSetFormat.Annotation("")
        tempgraphset.Format.Annotations.Clear()

    End Sub


    Public Sub AddPFARecords()
    End Sub

    ''' <summary>
    ''' Maps the minimum and maximum corners of both axis visual ranges, margins included, to screen
    ''' points, giving the pixel rectangle of the visible plot area. If the diagram is not a
    ''' SwiftPlotDiagram, the function returns the default, empty RectangleF.
    ''' </summary>
    Private Function CalculateDiagramBounds() As RectangleF
        Dim plotDiagram As SwiftPlotDiagram = TryCast(GRA_Data.Diagram, SwiftPlotDiagram)
        If Not plotDiagram Is Nothing Then
            Dim topLeft As PointF = plotDiagram.DiagramToPoint(GetRangeMinValue(plotDiagram.AxisX.VisualRange), _
                GetRangeMinValue(plotDiagram.AxisY.VisualRange)).Point

            Dim bottomRight As PointF = plotDiagram.DiagramToPoint(GetRangeMaxValue(plotDiagram.AxisX.VisualRange), _
                GetRangeMaxValue(plotDiagram.AxisY.VisualRange)).Point

            ' On screen Y grows downward, so the "topLeft" point built from the minimum values
            ' need not be the top-left corner. CreateRectangle sorts the corners, so their order
            ' does not matter.
            Return CreateRectangle(topLeft, bottomRight)
        End If
    End Function

    ''' <summary>
    ''' Widens the range by the side margin. For example, MinValue 0 with margin 0.5 gives -0.5, and
    ''' GetRangeMaxValue turns MaxValue 10 into 10.5. CDbl requires numeric axis values.
    ''' </summary>
    Private Function GetRangeMinValue(ByVal range As VisualRange) As Double
        Return CDbl(range.MinValue) - range.SideMarginsValue
    End Function

    Private Function GetRangeMaxValue(ByVal range As VisualRange) As Double
        Return CDbl(range.MaxValue) + range.SideMarginsValue
    End Function

    ' Helper methods for the custom selection registration. 
    Public Shared Function CreateRectangle(ByVal corner1 As PointF, ByVal corner2 As PointF) As RectangleF
        ' Builds a normalized rectangle from any two opposite corners. For example, (30,20) and
        ' (10,50) give X 10, Y 20, width 20 and height 30.
        Dim minX As Single = If((corner1.X < corner2.X), corner1.X, corner2.X)
        Dim minY As Single = If((corner1.Y < corner2.Y), corner1.Y, corner2.Y)
        Dim rectWidth As Single = System.Math.Abs(corner1.X - corner2.X)
        Dim rectHeight As Single = System.Math.Abs(corner1.Y - corner2.Y)

        Return New RectangleF(minX, minY, rectWidth, rectHeight)
    End Function

    ''' <summary>
    ''' Clamps the point into the bounds. The left and top edges are inclusive. The right and bottom
    ''' edges are pulled in by 1 because Right = Left + Width lies outside. For example, with Left
    ''' 10 and Width 100, X 150 becomes 109 and X 5 becomes 10. CInt rounds halves to even.
    ''' </summary>
    Public Shared Function GetLastSelectionCornerPosition(ByVal p As Point, ByVal bounds As RectangleF) As Point
        ' Ensure the LastCornerPosition is inside the diagram bounds.
        If p.X < bounds.Left Then
            p.X = CInt (bounds.Left)
        ElseIf p.X > bounds.Right Then
            p.X = CInt (bounds.Right - 1)
        End If
        If p.Y < bounds.Top Then
            p.Y = CInt (bounds.Top)
        ElseIf p.Y > bounds.Bottom Then
            p.Y = CInt (bounds.Bottom - 1)
        End If
        Return p
    End Function

#End Region


#Region "GridView Events"
    ''' <summary>
    ''' Saves the form's current formatting into the graphset and marks it changed when it differs
    ''' from OriginalFormat. It then sets the tab icon, refreshes the formatting window and enables
    ''' or relabels the save commands for group, tabbed or single graphs.
    ''' </summary>
    Public Sub CheckChanges()

        ' A filled form whose second docked graph has a name counts as part of a tabbed set. Its
        ' changed flag is cleared and the format comparison and command updates are skipped.
        If Me.Dock = DockStyle.Fill Then
            Dim graphsDocked As List(Of GraphForm) = Me.GetGraphs
            If graphsDocked.Count > 1 AndAlso graphsDocked(1).GraphGraphset.Name <> "" Then
                'CHANGE BEFORE MODIFY; MADE SERIES VISIBILITY SAVE/REMEMBER. V8.2.1
                Me.GraphGraphset.ChangedFormat = False
                If FORMGraphFormatting.Visible Then
                    FORMGraphFormatting.reInit()
                End If
                Exit Sub
            End If
        End If
        Dim Cgr As CGraphSet
        Dim bolChanged As Boolean

        If Me.GraphGraphset.Name = "" And Me.Dock = DockStyle.Fill Then
            'Could be secondary graph
        Else
            Cgr = Me.GraphGraphset
            ' The form's formatting is written into Cgr.Format before the comparison, so
            ' GetProperties reflects what is on screen. Any difference from OriginalFormat counts
            ' as a change.
            Cgr.Format.SetProperties(Me)
            If Cgr.Format.GetProperties = Cgr.OriginalFormat Then
                bolChanged = False
            Else
                bolChanged = True
            End If
            If bolChanged Then
                Cgr.ChangedFormat = True
                Me.GraphGraphset.ChangedFormat = True
                'v8.4.1 + 2012.1
                If docGraphTiler.Graphs.Count > 0 Then
                    ' When the tiler holds graphs, the icon is always index 10 + GraphIconsloaded.
                    ' Otherwise the index is the graph type number plus an offset. For type 3 that
                    ' is 3 + GraphIconsChanged when changed, or 3 + GraphIconsloaded when
                    ' unchanged.
                    docTabMain.Image = Graph.GraphIcons.Images(10 + Graph.GraphIconsloaded)
                Else
                    docTabMain.Image = Graph.GraphIcons.Images(CInt(Cgr.GraphType) + Graph.GraphIconsChanged)
                End If
                FormGraphTabber.SetTabStyles()
            Else
                Cgr.ChangedFormat = False
                Me.GraphGraphset.ChangedFormat = False
                'v8.4.1 + 2012.1
                If docGraphTiler.Graphs.Count > 0 Then
                    docTabMain.Image = Graph.GraphIcons.Images(10 + Graph.GraphIconsloaded)
                Else
                    docTabMain.Image = Graph.GraphIcons.Images(CInt(Cgr.GraphType) + Graph.GraphIconsloaded)

                End If
                FormGraphTabber.SetTabStyles()
            End If

        End If


        Try
        Catch ex As Exception

        End Try
        If FORMGraphFormatting.Visible Then
            FORMGraphFormatting.reInit()
        End If

        ' graphstabbed is True when there are at least two graphs and the second one has a name.
        ' It selects the branch that disables save commands on every graph.
        Dim graphs As List(Of GraphForm) = (Me.GetGraphs)
        Dim graphstabbed As Boolean = False
        If graphs.Count > 1 Then
            If graphs(1).GraphGraphset.Name = "" Then
            Else
                graphstabbed = True
            End If
        End If
        ' Stays empty when no tree node is selected. It is used below in the Save and Replace
        ' labels and in the name comparison.
        Dim selectedName As String = ""
        If FORMMDI.GraphList.lst_Current.SelectedNode Is Nothing Then
        Else
            selectedName = FORMMDI.GraphList.lst_Current.SelectedNode.Text
        End If

        ' For pump system curves, and for undefined graphs when EnableMisaVoFeatures is set,
        ' ScenarioData is rebuilt from the chart's current series and the current scenario path.
        ' The same rebuild runs on the graphset in the selected tree node when that node's text
        ' equals this graph's name, so both copies list the same curves. That node's Tag must hold
        ' a CGraphSet.
        If Me.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve Or _
            (Me.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageUNDEFINED And EnableMisaVoFeatures) Then
            'make sure after adding or unarchiving a scenario, a system curve with a lifestyle graph can update it's list of curves
            GraphGraphset.ScenarioData.clear()
            GraphGraphset.ScenarioData.ScenarioFullPath = ScenarioMgr.CurrentPathName

            GraphGraphset.ScenarioData.AddAllSeries(GRA_Data.Series, GraphGraphset)
            Dim tnGraphsetCurrent As TreeNode = FORMMDI.GraphList.lst_Current.SelectedNode
            If FORMMDI.GraphList.lst_Current.SelectedNode Is Nothing Then
            Else
                If tnGraphsetCurrent.Text = Me.GraphGraphset.Name Then
                    CType(tnGraphsetCurrent.Tag, CGraphSet).ScenarioData.clear()
                    CType(tnGraphsetCurrent.Tag, CGraphSet).ScenarioData.ScenarioFullPath = ScenarioMgr.CurrentPathName

                    CType(tnGraphsetCurrent.Tag, CGraphSet).ScenarioData.AddAllSeries(GRA_Data.Series, CType(tnGraphsetCurrent.Tag, CGraphSet))
                End If

            End If
        End If

        If EnableMisaVoFeatures Then
        End If
        ' A multi-scenario group disables Save As, Replace and data selection. It relabels Save as
        ' "Update Multi-Scenario Graph: " plus the group name and writes the form's format into
        ' the group of a selected top-level node. It then returns before the tabbed and
        ' single-graph logic.
        If docGraphTiler.GraphGroup Is Nothing Then GoTo SkipGraphGroupCode
        If docGraphTiler.GraphGroup.MultiScenario = True Then
            'multi scenario graphs not allowed to be edited.
            Me.tb_gr_SaveAs.Enabled = False
            Me.tb_gr_Save.Enabled = True
            Me.tb_gr_Save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Update Multi-Scenario Graph: " & docGraphTiler.GraphGroup.Name, "", "", "", "")
            Me.tb_gr_SaveOverwrite.Enabled = False
            Me.tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List", "", "", "", "")
            Me.tb_GR_SelectGraphData.Enabled = False

            Dim tnGraphCurrent As TreeNode = FORMMDI.GraphList.lst_Current.SelectedNode
            If tnGraphCurrent IsNot Nothing AndAlso tnGraphCurrent.Level = 0 Then
                ' Top-level nodes carry a CGraphGroup in Tag, assigned here through implicit
                ' conversion.
                Dim graphGroupCurrent As CGraphGroup = tnGraphCurrent.Tag
                graphGroupCurrent.Format.SetProperties(Me)
            End If
            Exit Sub
        End If
SkipGraphGroupCode:
        ' In a tabbed set, every graph's Save, Save As, Replace and data-selection commands are
        ' disabled and given their base labels.
        If graphstabbed Then
            For Each GR As GraphForm In graphs
                GR.tb_gr_SaveAs.Enabled = False
                GR.tb_gr_Save.Enabled = False
                GR.tb_gr_Save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Update Current Graph in List", "", "", "", "")
                GR.tb_gr_SaveOverwrite.Enabled = False
                GR.tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List", "", "", "", "")
                GR.tb_GR_SelectGraphData.Enabled = False
            Next
        Else
            If graphs.Count > 0 Then
                ' An unnamed first graph gets Save disabled. Replace is enabled only when a
                ' non-top-level node is selected whose name differs from the graph's. For example,
                ' with "Flow A" selected, the label becomes "Replace Graph in List: Flow A".
                If graphs(0).GraphGraphset.Name.Trim = "" Then
                    Me.tb_gr_Save.Enabled = False
                    Me.tb_gr_Save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Update Current Graph in List", "", "", "", "")
                    Me.tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List", "", "", "", "") & ": "
                    If FORMMDI.GraphList.lst_Current.SelectedNode Is Nothing Then
                    Else
                        If FORMMDI.GraphList.lst_Current.SelectedNode.Level = 0 Then
                            'if current scenario node is selected, replace graph in list doesn't work. v5.6.2
                        Else
                            If graphs(0).GraphGraphset.Name = selectedName Then
                            Else
                                Me.tb_gr_SaveOverwrite.Enabled = True
                                Me.tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List", "", "", "", "") & ": " & selectedName
                            End If
                        End If
                    End If
                Else
                    ' A named first graph enables Save on every graph, with the selected node's
                    ' name appended to the label. The name is empty when no node is selected.
                    For Each GR As GraphForm In graphs
                        GR.tb_gr_Save.Enabled = True
                        GR.tb_gr_Save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Update Current Graph in List", "", "", "", "") & ": " & selectedName
                    Next
                End If
            End If

        End If


    End Sub

#End Region

#Region "Graph Formatting"

    ''' <summary>
    ''' Configures the context popup and its scale and font boxes for one chart area. The series
    ''' area opens a separate dialog instead. The body is wrapped between clearing and setting
    ''' doTextchange.
    ''' </summary>
    Public Sub SetupFormatMenu(ByVal area As GraphAreaEnum, Optional ByVal Center As Boolean = False)
        ' Filling the scale boxes leaves the chart as it is; a value typed in them afterwards
        ' changes the axis (TextBoxTextChanged).
        doTextchange = False
        txtMax.Enabled = True
        txtMin.Enabled = True
        txtMajor.Enabled = True
        txtMinor.Enabled = True
        Me.pnlFont.Width = pnlScale.Width

        ' The two legend links are removed first and added back only for the Legend area, so they
        ' never show for other areas and are never duplicated.
        If cmGraphObject.CommandLinks.Contains(tb_GR_LegendLinkX) Then
            cmGraphObject.CommandLinks.Remove(tb_GR_LegendLinkX)
        End If
        If cmGraphObject.CommandLinks.Contains(tb_gr_LegendShowCheckMarksLinkX) Then
            cmGraphObject.CommandLinks.Remove(tb_gr_LegendShowCheckMarksLinkX)
        End If

        Me.tb_gr_LegendDirection.Visible = False
        Me.tb_gr_BackColor.Visible = False

        Me.chkLogarithmic.Visible = False
        Me.lblLogarithmic.Visible = False

        Select Case area
            Case GraphAreaEnum.Graph
                Me.tb_gr_FontGet.Visible = True
                Me.tb_gr_BackColor.Visible = True
                Me.cmGraphObject.Text = "Graph"
            Case GraphAreaEnum.Header
                Me.tb_gr_Text.Visible = True
                Me.tb_gr_LegendAlign.Visible = False
                Me.tb_gr_Scale.Visible = False
                LegendSetAlignValue()
                Me.cmGraphObject.Text = "Header"
                ' Only the text before the last line break is edited. For example, "Flow" + vbCrLf
                ' + "units" shows "Flow", and a header with two breaks keeps its first two lines.
                If Me.GraphHeader.Text.Contains(vbCrLf) Then
                    Me.txtGr.Text = Me.GraphHeader.Text.Substring(0, Me.GraphHeader.Text.LastIndexOf(vbCrLf))
                Else
                    Me.txtGr.Text = Me.GraphHeader.Text
                End If
                Me.tbL.Value = Me.GraphHeader.Font.SizeInPoints
                Me.lblFont.Text = CStr(Me.GraphHeader.Font.SizeInPoints)
            Case GraphAreaEnum.Legend
                Me.pnlFont.Width = pnlLegend.Width
                Me.tb_gr_Text.Visible = False
                Me.tb_gr_LegendAlign.Visible = True
                Me.tb_gr_Scale.Visible = False
                If EnableMisaVoFeatures Then
                    Me.tb_gr_LegendDirection.Visible = True
                End If
                LegendSetAlignValue()
                Me.cmGraphObject.Text = "Legend"
                Me.tbL.Value = CInt(Me.GRA_Data.Legend.Font.SizeInPoints)
                Me.lblFont.Text = CStr(Me.GRA_Data.Legend.Font.SizeInPoints)
                ' Both links go in at position 3. The second insert pushes the first one down,
                ' leaving the legend link at 3 and the check-marks link at 4.
                cmGraphObject.CommandLinks.Insert(3, tb_gr_LegendShowCheckMarksLinkX)
                cmGraphObject.CommandLinks.Insert(3, tb_GR_LegendLinkX)
            Case GraphAreaEnum.Series
                Me.cmGraphObject.Text = "Series"
                ' Opens a modal series dialog, centered on the parent or placed at the mouse. The
                ' dialog is disposed after it closes, and an open formatting window is refreshed.
                Dim frm As New GraphFmtSeries
                If Center Then
                    frm.StartPosition = FormStartPosition.CenterParent
                Else
                    frm.StartPosition = FormStartPosition.Manual
                    frm.Location = System.Windows.Forms.Cursor.Position
                End If
                frm.SetSeries(Me.GRA_Data)
                frm.ShowDialog()
                frm.Dispose()
                If FORMGraphFormatting.Visible Then
                    FORMGraphFormatting.reInit()
                Else

                End If
            Case GraphAreaEnum.XAxis
                Me.tb_gr_Text.Visible = True
                Me.tb_gr_LegendAlign.Visible = False
                Me.tb_gr_Scale.Visible = True
                Me.cmGraphObject.Text = "AxisX"
                ' The axis title is shown without its units. The range boxes come from WholeRange
                ' and the major box from the grid spacing. Tag tells the auto-scale handler which
                ' axis ("X", "Y" or "Y2") it applies to.
                Me.txtGr.Text = GraphTitleStripUnits(GraphAreaEnum.XAxis)
                Me.tbL.Value = CInt(Me.GraphAxisX.Title.Font.SizeInPoints)
                Me.lblFont.Text = CStr(Me.GraphAxisX.Title.Font.SizeInPoints)

                Me.txtMax.Text = CStr(Me.GraphAxisX.WholeRange.MaxValue)
                Me.txtMin.Text = CStr(Me.GraphAxisX.WholeRange.MinValue)
                Me.txtMajor.Text = CStr(Me.GraphAxisX.NumericScaleOptions.GridSpacing)
                Me.txtMinor.Text = CStr(Me.GraphAxisTickCountGet(GraphAreaEnum.XAxis))
                Me.chkAutoScale.Enabled = True
                Me.chkAutoScale.Tag = "X"
                Me.chkAutoScale.Checked = Me.GraphGraphset.Format.AutoScaleX
                Me.AutoScaleX = Me.GraphGraphset.Format.AutoScaleX
                ' The handler is called directly because assigning Checked its current value
                ' raises no CheckedChanged event, and its logic must run either way.
                chkAutoScale_CheckedChanged(Nothing, Nothing)
            Case GraphAreaEnum.YAxis
                Me.tb_gr_Text.Visible = True
                Me.tb_gr_LegendAlign.Visible = False
                Me.tb_gr_Scale.Visible = True
                Me.cmGraphObject.Text = "AxisY"
                Me.txtGr.Text = GraphTitleStripUnits(GraphAreaEnum.YAxis)
                Me.tbL.Value = CInt(Me.GraphAxisY.Title.Font.SizeInPoints)
                Me.lblFont.Text = CStr(Me.GraphAxisY.Title.Font.SizeInPoints)

                Me.txtMax.Text = CStr(Me.GraphAxisY.WholeRange.MaxValue)
                Me.txtMin.Text = CStr(Me.GraphAxisY.WholeRange.MinValue)
                Me.txtMajor.Text = CStr(Me.GraphAxisY.NumericScaleOptions.GridSpacing)
                Me.txtMinor.Text = CStr(Me.GraphAxisTickCountGet(GraphAreaEnum.YAxis))
                Me.chkAutoScale.Enabled = True
                Me.chkAutoScale.Tag = "Y"
                'v4.2.5
                Me.chkAutoScale.Checked = Me.GraphGraphset.Format.AutoScaleY
                Me.AutoScaleY = Me.GraphGraphset.Format.AutoScaleY

                ' PFA graphs offer the logarithmic option for the Y axis, and that branch does not
                ' call the auto-scale handler.
                If Me.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePFA Then
                    Me.chkLogarithmic.Visible = True
                    Me.lblLogarithmic.Visible = True
                Else
                    Me.chkLogarithmic.Visible = False
                    Me.lblLogarithmic.Visible = False

                    chkAutoScale_CheckedChanged(Nothing, Nothing)
                End If
            Case GraphAreaEnum.YAxis2
                Me.tb_gr_Text.Visible = True
                Me.tb_gr_LegendAlign.Visible = False
                Me.tb_gr_Scale.Visible = True
                Me.cmGraphObject.Text = "AxisY2"
                Me.txtGr.Text = GraphTitleStripUnits(GraphAreaEnum.YAxis2)
                Me.tbL.Value = CInt(Me.GraphAxisY2.Title.Font.SizeInPoints)
                Me.lblFont.Text = CStr(Me.GraphAxisY2.Title.Font.SizeInPoints)

                Me.txtMax.Text = CStr(Me.GraphAxisY2.WholeRange.MaxValue)
                Me.txtMin.Text = CStr(Me.GraphAxisY2.WholeRange.MinValue)
                Me.txtMajor.Text = CStr(Me.GraphAxisY2.NumericScaleOptions.GridSpacing)
                Me.txtMinor.Text = CStr(Me.GraphAxisTickCountGet(GraphAreaEnum.YAxis2))
                Me.chkAutoScale.Enabled = True
                Me.chkAutoScale.Tag = "Y2"
                Me.chkAutoScale.Checked = Me.GraphGraphset.Format.AutoScaleY2
                Me.AutoScaleY2 = Me.GraphGraphset.Format.AutoScaleY2
                chkAutoScale_CheckedChanged(Nothing, Nothing)
                ' When SameYParameterCheck is True, the Y2 range is locked: auto-scale and the
                ' min/max boxes are disabled, while major spacing stays editable.
                If SameYParameterCheck() Then
                    Me.chkAutoScale.Enabled = False
                    Me.txtMax.Enabled = False
                    Me.txtMin.Enabled = False
                    Me.txtMajor.Enabled = True
                End If
        End Select
        ' Runs for every area, including after the series dialog. From here on, text typed in the
        ' scale boxes changes the axis.
        doTextchange = True
    End Sub

#End Region


End Class
