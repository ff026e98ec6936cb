Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Collections.SortedList
Imports System.Math
Imports Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

Imports System.IO
Imports MatrixDLL
Imports DevExpress.XtraCharts

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl


    Friend Enum GraphAreaEnum

        XAxis
        YAxis
        YAxis2
        Header
        Legend
        Series
        Graph
        XAxisScale
        YAxisScale
        Yaxis2Scale
        TimeLabel

    End Enum


    Public Structure Jrect
        'Rectangle for tooltips
        Dim rect As Rectangle
        Dim text As String
        Dim point As SeriesAndPointIndex
    End Structure

    Friend Delegate Sub AnimationSteppedEventHandler(ByVal Graph As GraphForm, ByVal Mode As AnimationModeEnum)

    Friend Class PipeAndSection
        Friend Property Pipe As Integer
        Friend Property Section As Integer

        Public Sub New(ByVal iPipe As Integer, ByVal iSection As Integer)
            Pipe = iPipe
            Section = iSection
        End Sub
    End Class

    Friend Class SeriesAndPointIndex
        Friend Property Series As Integer
        Friend Property PointIndex As Integer
        Friend Property Frequency As Double

        Public Sub New(ByVal iSeries As Integer, ByVal iPointIndex As Integer, ByVal dFrequency As Double)
            Series = iSeries
            PointIndex = iPointIndex
            Frequency = dFrequency
        End Sub
    End Class

    Private Sub GRA_Data_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRA_Data.MouseWheel

        Dim ChartObject = GRA_Data

        ''this handles the mouse wheel event for zooming in on the axis
        ''under the mouse pointer

        Dim axisMode As String

        'determine if the cursor is over the axis
        'do this by comparing the pixel location of the cursor
        ' to the location of the axis.
        'need to test this for all graph axes.


        Dim currentMousePoint As System.Drawing.Point = New Point(e.X, e.Y)

        ' The hit test picks the axis to zoom. A non-default pane counts as X when its hit
        ' object's text contains "X", otherwise as Y.
        Dim hInfo As ChartHitInfo = ChartObject.CalcHitInfo(currentMousePoint)
        axisMode = ""

        Select Case hInfo.HitTest
            Case ChartHitTest.Annotation
            Case ChartHitTest.NonDefaultPane
                If hInfo.HitObject.ToString.Contains("X") Then axisMode = "X" Else axisMode = "Y"
            Case ChartHitTest.Diagram
            Case ChartHitTest.AxisTitle
            Case ChartHitTest.Legend
            Case ChartHitTest.Series
            Case ChartHitTest.ChartTitle
            Case Else
                'this code handles the case when the mouse is not directly over an axis
                'try making the search area a little wider around the axis

                'if we are in the area where the y-axis would be, then assume that is
                'where the mouse wheel is aimed at
                'the same for the y2 axis, and the x axis


                If e.X < 100 Then
                    ' Fallback bands of 100 pixels: the left edge zooms Y, the right edge zooms Y
                    ' only when the Y2 axis has a title, and the bottom edge zooms X.
                    axisMode = "Y"
                ElseIf e.X > ChartObject.Width - 100 And Not GraphAxisY2.Title.Text = "" Then
                    axisMode = "Y"
                ElseIf e.Y > ChartObject.Height - 100 Then
                    axisMode = "X"
                End If


        End Select

        Dim range As Double
        Dim step1 As Double

        'use the x axis only if the cursor is over it.  Otherwise,
        'use the y axis

        Select Case axisMode
            Case "X" 'zoom the x axis


                ' Each notch changes the visible width by a tenth of itself, keeping the centre
                ' fixed. For example, 0 to 100 gives a step of 10, so wheel down shows -5 to 105
                ' and wheel up shows 5 to 95. A zero-width range gives a zero step, so the wheel
                ' has no effect.
                range = GraphAxisX.VisualRange.MaxValue - GraphAxisX.VisualRange.MinValue
                step1 = range / 10

                ' A negative delta (wheel toward the user) zooms out, and zero or positive zooms
                ' in.
                If e.Delta < 0 Then 'calc the new range and new max and min values

                    GraphAxisX.VisualRange.MaxValue = GraphAxisX.VisualRange.MaxValue + step1 / 2
                    GraphAxisX.VisualRange.MinValue = GraphAxisX.VisualRange.MinValue - step1 / 2
                Else
                    GraphAxisX.VisualRange.MaxValue = GraphAxisX.VisualRange.MaxValue - step1 / 2
                    GraphAxisX.VisualRange.MinValue = GraphAxisX.VisualRange.MinValue + step1 / 2

                End If

                'see if we are zoomed all the way out
                If GraphAxisX.WholeRange.MaxValue = GraphAxisX.VisualRange.MaxValue And _
                    GraphAxisX.WholeRange.MinValue = GraphAxisX.VisualRange.MinValue Then
                    ' Equality is exact, so this only happens when the stepped limits land exactly
                    ' on the whole range. Auto range is then restored on every graph from
                    ' GetGraphs, not just this one.
                    For Each gra In GetGraphs()
                        gra.GraphAxisX.Range.Auto = True
                    Next

                End If

                'set sliding range boolean
                If GraphAxisX.Range.Auto Then
                    'do nothing
                Else
                    ' Only a manual X range sets RangeChanged and goes through ZoomStackedGraphs.
                    ' An auto range skips both.
                    RangeChanged = True
                    ZoomStackedGraphs()
                End If


            Case "Y" 'zoom the y axis

                range = GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue
                step1 = range / 10

                If e.Delta < 0 Then 'calc the new range and new max and min values
                    GraphAxisY.VisualRange.MaxValue = GraphAxisY.VisualRange.MaxValue + step1 / 2
                    GraphAxisY.VisualRange.MinValue = GraphAxisY.VisualRange.MinValue - step1 / 2
                Else
                    GraphAxisY.VisualRange.MaxValue = GraphAxisY.VisualRange.MaxValue - step1 / 2
                    GraphAxisY.VisualRange.MinValue = GraphAxisY.VisualRange.MinValue + step1 / 2
                End If

                If GraphAxisY.WholeRange.MaxValue = GraphAxisY.VisualRange.MaxValue And _
                GraphAxisY.WholeRange.MinValue = GraphAxisY.VisualRange.MinValue Then
                    ' Unlike X, only this graph's Y axis is returned to auto range.
                    GraphAxisY.Range.Auto = True
                End If


                'set sliding range boolean
                If GraphAxisY.Range.Auto Then
                    ' Zoom100 runs on every Y zoom while the axis is on auto range, not just when
                    ' it is reset.
                    Zoom100()
                Else
                    RangeChanged = True
                End If

        End Select

    End Sub

    Private Sub lblAnimation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAnimation.Click
    End Sub

    Private Sub tb_gr_TimeReset_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles tb_gr_TimeReset.Click
        GraphReset(GraphAreaEnum.TimeLabel)
    End Sub

    Private Sub pnlTime_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lblAnimation_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAnimation.Resize
        If Visible Then
        End If
    End Sub

    Private Sub tb_gr_AddToPFATable_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles tb_gr_AddToPFATable.Click
    End Sub

    ''' <summary>
    ''' Series tags read "P&lt;pipe&gt; &lt;section&gt;", where section is INLET (0), OUTLET (the
    ''' pipe's NSections) or S&lt;n&gt;. For example, "P12 S3" gives pipe 12, section 3. A tag needs
    ''' at least two space-separated parts. If no series holds the point, the result is (0, 0, 0).
    ''' </summary>
    Public Function FindPipeSectionForPoint(ByVal pt As SeriesPoint) As Tuple(Of Integer, Integer, Integer)
        Dim pipe As Integer
        Dim section As Integer
        Dim tagparts As String()
        Dim pointIndex As Integer

        For Each graphSeries As Series In GRA_Data.Series
            If graphSeries.Points.Contains(pt) Then
                pointIndex = graphSeries.Points.IndexOf(pt)
                tagparts = graphSeries.Tag.ToString.ToUpper.Split(" "c)
                pipe = CInt(tagparts(0).Replace("P", ""))
                If tagparts(1).Trim = "INLET" Then
                    section = 0
                ElseIf tagparts(1).Trim = "OUTLET" Then
                    section = PipeObj(PipeIndexFromTag(pipe)).NSections
                Else
                    section = CInt(tagparts(1).Trim.Replace("S", ""))
                End If
                Exit For
            End If
        Next

        Return Tuple.Create(pipe, section, pointIndex)
    End Function

    Private Sub tb_gr_RemoveFromPFATable_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles tb_gr_RemoveFromPFATable.Click
    End Sub

    Private Sub tb_gr_GenerationDetails_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles tb_gr_GenerationDetails.Click

        'show the generation details in a grid on the information form
        Dim detailsForm As New InfoForm
        Dim infoText As String() = GenerationDetails.Split(New String() {vbNewLine}, StringSplitOptions.None)

        detailsForm.Text = "Graph Data Generation Details"

        detailsForm.BTN_Help.Visible = False

        detailsForm.ShowDataWithArray(0, 0, infoText, infoText.Length - 1, True, True)
        detailsForm.ShowDialog()
        detailsForm.Dispose()

    End Sub

    Public Sub Export(ByVal graph As DevExpress.XtraCharts.ChartControl, ByVal filepath As String)

    End Sub

    'see if there are multiple scenarios and stripe the appropriate colors
    'similar to Excel legend.
    Private Sub GRA_Data_CustomDrawSeries(sender As Object, e As DevExpress.XtraCharts.CustomDrawSeriesEventArgs) Handles GRA_Data.CustomDrawSeries

        ' Legend striping applies only to AddOnly graph sets.
        If GraphGraphset.GraphType <> GraphDataForm.formusageEnum.AddOnly Then Exit Sub

        Dim newtag As String

        newtag = e.Series.Tag.ToString

        ' Tags without " - " carry no scenario and keep the default legend colour.
        If Not (newtag.Contains(" - ")) Then
            Exit Sub
        End If

        'see if we are on a new scenario (we don't care about pipe and section)
        If CurrentScenario <> newtag.Substring(0, newtag.IndexOf(" - ")) Then

            ' The scenario is the text before the first " - ", so "Base - P1 S2" gives "Base". The
            ' index advances on every change from the previous series, so colours alternate
            ' between ScenarioColors(0) and (1) by order of change, not by scenario name. This
            ' relies on series being drawn grouped by scenario.
            CurrentScenario = newtag.Substring(0, newtag.IndexOf(" - "))

            'basic scenarios only for now (1 or 2)
            CurrentScenarioIndex += 1
        End If

        ''change the legend text color based on which scenario
        ''you are on
        e.LegendTextColor = ScenarioColors(CurrentScenarioIndex Mod 2)

    End Sub

End Class
