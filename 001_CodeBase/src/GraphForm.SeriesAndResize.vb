' Builds and edits the series, axes and annotations of the DevExpress chart GRA_Data, and lays out
' and paints the surrounding form. Points pass through GraphSeriesAddPoint, which turns NaN,
' infinite and Single.MinValue values into blank points and can keep arguments from going
' backwards. Zooming on the chart runs ResetJunctionSeries before ZoomStackedGraphs, so the
' junction markers follow the new visible Y range. Zoom100, saveGraph, DrawBorder and
' GraphGetImage all go through the list from GetGraphs, which lets one form act on every graph in
' its stack. Resizing runs ResizeMe, which places the error label, its toggle button, the toolbars
' and lblFormat against the current width.
Option Explicit On

Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraCharts
Imports System.Linq

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns the first secondary Y axis of the swift plot diagram, creating it with zero side
    ''' margins when there is none, so repeated calls share one axis. If the diagram is not a
    ''' SwiftPlotDiagram, the failed cast is swallowed and the function returns Nothing.
    ''' </summary>
    Public Function GraphAxisY2AddSwift() As SwiftPlotDiagramSecondaryAxisY

        Try
            If CType(Me.GRA_Data.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).SecondaryAxesY.Count = 0 Then
                Dim axis As New SwiftPlotDiagramSecondaryAxisY("YAxis2")
                axis.WholeRange.SideMarginsValue = 0
                CType(Me.GRA_Data.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).SecondaryAxesY.Add(axis)
                Return axis
            Else
                Return CType(Me.GRA_Data.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).SecondaryAxesY.Item(0)
            End If

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Clears secondary Y axes for either diagram type. The two checks are separate because each
    ''' type keeps its own SecondaryAxesY collection.
    ''' </summary>
    Public Sub GraphAxisY2Clear()

        Try
            If TypeOf (Me.GRA_Data.Diagram) Is DevExpress.XtraCharts.XYDiagram Then
                CType(Me.GRA_Data.Diagram, DevExpress.XtraCharts.XYDiagram).SecondaryAxesY.Clear()
            End If

            If TypeOf (Me.GRA_Data.Diagram) Is DevExpress.XtraCharts.SwiftPlotDiagram Then
                CType(Me.GRA_Data.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).SecondaryAxesY.Clear()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The new series is not added to the chart here, so the number in its legend is the series
    ''' count at creation time. With two series already on the chart it reads "Series 2".
    ''' </summary>
    Public Function GraphSeriesSwiftNew() As Series
        Dim s As New Series
        With s
            .ChangeView(ViewType.SwiftPlot)
            .LegendText = "Series " & Me.GRA_Data.Series.Count  'or title ? output name ?
        End With

        Return s
    End Function

    ''' <summary>
    ''' NaN, either infinity and Single.MinValue each become a point with an argument but no value,
    ''' which leaves a gap. Single.Equals is used because it treats NaN as equal to NaN, while =
    ''' never matches NaN.
    ''' </summary>
    Public Sub GraphSeriesAddPoint(s As Series, x As Single, y As Single, Optional ComparePrev As Boolean = True)

        If y.Equals(Single.NaN) Then
            s.Points.Add(New SeriesPoint(x)) 'not sure what to do here...just leaves blank point but how does that affect subsequent points w/ x < current or < previous ??
            Exit Sub
        End If

        If y.Equals(Single.NegativeInfinity) Or y.Equals(Single.PositiveInfinity) Then
            s.Points.Add(New SeriesPoint(x))  'not sure what to do here...just leaves blank point but how does that affect subsequent points w/ x < current or < previous ??
            Exit Sub
        End If

        If y.Equals(Single.MinValue) Then
            s.Points.Add(New SeriesPoint(x)) 'not sure what to do here...just leaves blank point but how does that affect subsequent points w/ x < current or < previous ??
            Exit Sub
        End If

        ' With ComparePrev set, the argument is never allowed below the previous point's argument.
        ' If the last point is at 5 and x is 3, the new value is stored at 5.
        If ComparePrev AndAlso s.Points.Count > 0 AndAlso CType(s.Points(s.Points.Count - 1).NumericalArgument, Single) > x Then
            x = CType(s.Points(s.Points.Count - 1).NumericalArgument, Single)
        End If

        s.Points.Add(New SeriesPoint(x, CType(y, Double)))

        ' Tag becomes True only after the first point that has a value, so a series holding only
        ' blank points keeps a Nothing tag.
        If s.Tag Is Nothing Then
            s.Tag = True
        End If

    End Sub

    ''' <summary>
    ''' Uses the string as a qualitative argument, with no blank-point handling and no ordering
    ''' check.
    ''' </summary>
    Public Sub GraphSeriesAddPointString(s As Series, x As String, y As Single) 'need to add better support for values as string vs numeric

        s.Points.Add(New SeriesPoint(x, CType(y, Double)))

    End Sub

    ''' <summary>
    ''' The results come back through the ByRef parameters, not the function's return value. Each
    ''' point's argument and its first value are compared. An empty series leaves the minimums at
    ''' Double.MaxValue and the maximums at Double.MinValue.
    ''' </summary>
    Public Function GraphSeriesGetMinMax(s As Series, ByRef minX As Double, ByRef maxX As Double, ByRef minY As Double, ByRef MaxY As Double)

        Dim x As Double
        Dim y As Double

        minX = Double.MaxValue
        minY = Double.MaxValue
        maxX = Double.MinValue
        MaxY = Double.MinValue

        For Each p As SeriesPoint In s.Points

            x = p.NumericalArgument
            y = p.Values(0)

            If minX > x Then minX = x
            If maxX < x Then maxX = x

            If minY > y Then minY = y
            If MaxY < y Then MaxY = y

        Next

    End Function

    ''' <summary>
    ''' Only a level-1 tree node whose text matches this graphset's name is saved. Any other match,
    ''' or no match, leaves everything unchanged.
    ''' </summary>
    Private Sub saveGraph(ByRef Message As String)
        Dim FileContents As String = ""
        Dim graphNode As TreeNode = FindTreeNodeByText(FORMMDI.GraphList.lst_Current, Me.GraphGraphset.Name)

        If graphNode Is Nothing Then Exit Sub
        If graphNode.Level <> 1 Then Exit Sub

        'save changes in boths - treeview and grapset memory object
        DirectCast(graphNode.Tag, CGraphSet).SetProperties(Me.GraphGraphset.GetProperties)
        DirectCast(graphNode.Tag, CGraphSet).Format.SetProperties(Me)

        ' The current format becomes the new baseline, so CheckChanges now compares against the
        ' state that was just saved.
        Me.GraphGraphset.OriginalFormat = Me.GraphGraphset.Format.GetProperties             'set to new reference point
        Me.CheckChanges()

        Dim gList As List(Of GraphForm) = Me.GetGraphs

        ' Each other graph in the stack, from index 1 on, gets the same baseline reset so its
        ' change flag clears too.
        If gList.Count > 1 Then
            For x As Integer = 1 To gList.Count - 1
                gList(x).GraphGraphset.OriginalFormat = gList(x).GraphGraphset.Format.GetProperties             'set to new reference point
                gList(x).CheckChanges()
            Next
        End If

    End Sub

    Private Sub GRA_Data_CustomDrawSeriesPoint(sender As Object, e As CustomDrawSeriesPointEventArgs) Handles GRA_Data.CustomDrawSeriesPoint
        ' Junction labels show the string kept in each point's Tag instead of the point's value.
        If e.Series.Name = "Junctions" Then e.LabelText = CType(e.SeriesPoint.Tag, String)
    End Sub

    Private Sub GRA_Data_Zoom(sender As Object, e As ChartZoomEventArgs) Handles GRA_Data.Zoom
        ResetJunctionSeries()
        ZoomStackedGraphs()
    End Sub

    ''' <summary>
    ''' Rebuilds the junction series from a snapshot taken before Clear. Each point is re-added at
    ''' its old argument with the Y axis's visible maximum as its value, so every marker sits at the
    ''' top edge after a zoom. The Tag is copied across because the custom-draw handler reads its
    ''' label text from it.
    ''' </summary>
    Public Sub ResetJunctionSeries()
        Dim sp As SeriesPoint
        Dim ypos As Double
        Dim spArray As Object()

        If Jseries Is Nothing Then Exit Sub
        If Jseries.Points.Count = 0 Then Exit Sub

        spArray = Jseries.Points.ToArray

        Jseries.Points.Clear()

        ypos = (GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue) * 0.02

        Jseries.Label.ResolveOverlappingMinIndent = 10
        If Me.GRA_Data.Height < 400 Then
            ypos = (GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue) * 0.05
        End If
        Jseries.Label.ResolveOverlappingMode = ResolveOverlappingMode.JustifyAllAroundPoint

        For Each sp In spArray

            If GraphAxisY.VisualRange.MaxValue Is Nothing Then Continue For
            Jseries.Points.Add(New SeriesPoint(sp.Argument, GraphAxisY.VisualRange.MaxValue))
            Jseries.Points(Jseries.Points.Count - 1).Tag = sp.Tag

        Next
    End Sub

    ''' <summary>
    ''' For every graph in the stack, the visible X and Y ranges are reset to the whole ranges and
    ''' auto range is switched back on. Y2 is reset only for bounds that already have a visible
    ''' value. An exception ends the loop for any graphs not yet handled.
    ''' </summary>
    Public Sub Zoom100()

        Try
            For Each grf As GraphForm In Me.GetGraphs

                With grf

                    'Reset to auto scale only in 100% Zoom button must end up in Auto scales
                    If .GraphAxisX.WholeRange.MaxValue IsNot Nothing Then .GraphAxisX.VisualRange.MaxValue = .GraphAxisX.WholeRange.MaxValue
                    If .GraphAxisX.WholeRange.MinValue IsNot Nothing Then .GraphAxisX.VisualRange.MinValue = .GraphAxisX.WholeRange.MinValue

                    If .GraphAxisY.WholeRange.MaxValue IsNot Nothing Then .GraphAxisY.VisualRange.MaxValue = .GraphAxisY.WholeRange.MaxValue
                    If .GraphAxisY.WholeRange.MinValue IsNot Nothing Then .GraphAxisY.VisualRange.MinValue = .GraphAxisY.WholeRange.MinValue
                    .GraphAxisX.Range.Auto = True
                    .GraphAxisY.Range.Auto = True

                    If .GraphAxisY2.VisualRange.MaxValue Is Nothing Then
                    Else
                        .GraphAxisY2.VisualRange.MaxValue = .GraphAxisY2.WholeRange.MaxValue
                    End If

                    If .GraphAxisY2.VisualRange.MinValue Is Nothing Then
                    Else
                        .GraphAxisY2.VisualRange.MinValue = .GraphAxisY2.WholeRange.MinValue
                    End If

                End With

            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Captures the first stacked graph's panel from the screen, so the panel must be showing and
    ''' not covered. Inflate(-6, -6) trims 6 pixels from each dimension, 3 per side. A 506x306 panel
    ''' gives a 500x300 bitmap copied from client point (3,3).
    ''' </summary>
    Friend Function GraphGetImage(Format As System.Drawing.Imaging.ImageFormat) As Image

        Dim g As GraphForm = Me.GetGraphs(0)
        Dim rect As Rectangle

        rect = g.pnlMultiGraph.ClientRectangle
        rect.Inflate(-6, -6)
        Dim bm As New Bitmap(rect.Width, rect.Height, System.Drawing.Imaging.PixelFormat.Format32bppRgb)

        Dim gphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bm)

        Dim p As PointF = g.pnlMultiGraph.PointToScreen(New Point(3, 3))
        gphics.CopyFromScreen(p.X, p.Y, 0, 0, rect.Size, CopyPixelOperation.SourceCopy)
        gphics.Dispose()

        Return bm

    End Function

    Public Function ImageStack(images As SortedList(Of Integer, Bitmap)) As Bitmap

        Dim height As Integer
        Dim width As Integer
        Dim top As Integer

        ' The width is the widest image and the height is the sum of all heights plus a 1-pixel
        ' gap between images. An empty list
        ' gives 0x0, and the Bitmap constructor throws ArgumentException for that.
        For Each im As Bitmap In images.Values
            If height > 0 Then height += 1
            height += im.Height
            If width < im.Width Then width = im.Width
        Next

        Dim bm As New Bitmap(width, height)
        Dim gphic As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bm)
        Dim brsh As New SolidBrush(Color.White)

        gphic.FillRectangle(brsh, 0, 0, width, height)

        top = 0
        ' Images are drawn in SortedList key order. Each step moves top by the image height plus
        ' the 1-pixel gap, so heights of 100 and 50 give a 151-pixel bitmap with the second image
        ' starting at row 101.
        For Each im As Bitmap In images.Values
            gphic.DrawImage(im, 0, top)
            top += im.Height + 1
        Next

        brsh.Dispose()
        gphic.Dispose()

        Return bm

    End Function

    Private Sub GraphForm_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus

    End Sub

    Private Sub GraphForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ResizeMe()
    End Sub

    ''' <summary>
    ''' Recomputes the layout on every resize. The graph guide follows the form only while it is
    ''' visible, and its toolbar button is hidden once the tiler holds any graphs.
    ''' </summary>
    Public Sub ResizeMe()

        If Graph.FormGraphGuide Is Nothing Then
        ElseIf Graph.FormGraphGuide.Visible Then
            Graph.FormGraphGuide.MoveForm()
        End If

        If docGraphTiler Is Nothing Then
        ElseIf docGraphTiler.Graphs.Count > 0 Then
            tsb_GraphGuide.Visible = False
        Else
            tsb_GraphGuide.Visible = True
        End If

        ' An empty error text hides both the label and its button. Otherwise the label width is
        ' fixed at 400 pixels, or at Width - 20 when the form is under 420 wide, so a 300-pixel
        ' form gives a 280-pixel label.
        If lblError.Text = "" Then
            lblError.Visible = False
            btnError.Visible = False
        Else
            lblError.BringToFront()
            btnError.BringToFront()
            If Me.Width < 420 Then
                lblError.MaximumSize = New Size(Me.Width - 20, 0)
                lblError.MinimumSize = New Size(Me.Width - 20, 0)
            Else
                lblError.MaximumSize = New Size(400, 0)
                lblError.MinimumSize = New Size(400, 0)
            End If

            ' When a graph exists, the label or the button is shown, never both, at the top right.
            ' With no graph, the label is centred over the chart area and the chart header is
            ' hidden.
            If GraphExists Then
                If lblError.Visible Then
                    btnError.Visible = False
                Else
                    btnError.Visible = True
                End If
                lblError.TextAlign = Drawing.ContentAlignment.TopLeft
                lblError.Top = GRA_Data.Top + 10
                lblError.Left = Me.Width - lblError.Width - 10
                btnError.Left = Me.Width - btnError.Width - 10
                btnError.Top = GRA_Data.Top + 10
            Else
                lblError.TextAlign = Drawing.ContentAlignment.TopCenter
                btnError.Visible = False
                lblError.Visible = True
                lblError.Top = GRA_Data.Top + 10
                lblError.Left = Me.Width / 2 - lblError.Width / 2
                GraphHeader.Visibility = DevExpress.Utils.DefaultBoolean.False
            End If
        End If

        tsb_Graph_Results.VisualStyle = FORMMenus.MDIStyle
        tsb_Graph_Results.Border.Width = 0
        tsb_Graph_Results.AutoSize = True
        tsb_Graph_Results.Dock = Windows.Forms.DockStyle.None
        tsb_GraphGuide.VisualStyle = FORMMenus.MDIStyle
        tsb_GraphGuide.Border.Width = 0
        tsb_GraphGuide.Location = New Point(Me.Width - tsb_GraphGuide.Width, 0)

        ' The dock panel caption changes only for the two animation types. For any other type it
        ' keeps its current text.
        If DocPanel Is Nothing Then
        ElseIf AnimationType = paramValEnum.paramValAnimateOutfile Or AnimationType = paramValEnum.paramValAnimateSolver Then
            If AnimationType = paramValEnum.paramValAnimateOutfile Then
                DocPanel.Text = "Animation Using: Output File"
            Else
                DocPanel.Text = "Animation Using: Solver"
            End If
        End If

        lblFormat.Left = Me.GRA_Data.Width - 20 - lblFormat.Width
        lblFormat.Top = Me.GRA_Data.Top + 20
        lblFormat.BringToFront()

        SetTimeLabel()

    End Sub

    Private Sub btnError_Click(sender As Object, e As EventArgs) Handles btnError.Click

        btnError.Visible = False
        lblError.Visible = True

    End Sub

    Private Sub lblError_Click(sender As Object, e As EventArgs) Handles lblError.Click
        If GraphExists Then
            btnError.Visible = True
            lblError.Visible = False
        End If

    End Sub

    Private Sub tsb_Graph_Results_MouseDown(sender As Object, e As MouseEventArgs) Handles tsb_Graph_Results.MouseDown

        Try
            ' A playing animation is set to Stop and then to Pause, in that order, so the
            ' AnimationMode setter runs for both values.
            If AnimationMode = AnimationModeEnum.AnimationModePlay Then
                AnimationMode = AnimationModeEnum.AnimationModeStop
                AnimationMode = AnimationModeEnum.AnimationModePause
            End If
        Catch ex As Exception
        End Try


    End Sub

    Private Sub pnlMultiGraph_Paint(sender As Object, e As PaintEventArgs) Handles pnlMultiGraph.Paint

        ' Print preview, and playback on the tiler's controller graph, get a plain white fill. All
        ' other cases get the coloured border from DrawBorder.
        If PrintPReview Then
            e.Graphics.FillRectangle(Brushes.White, e.ClipRectangle)
        Else
            If docGraphTiler Is Nothing OrElse docGraphTiler.ControllerGraph Is Nothing Then
                DrawBorder(e)
            Else
                If docGraphTiler.ControllerGraph.AnimationMode = AnimationModeEnum.AnimationModePlay Then
                    e.Graphics.FillRectangle(Brushes.White, e.ClipRectangle)
                Else
                    DrawBorder(e)
                End If
            End If
        End If

        Splitter2.Invalidate()

    End Sub

    ''' <summary>
    ''' A frame is drawn only on FORMGraph. There the panel is cleared to a highlight colour and
    ''' then filled white, inset 4 pixels, which leaves a 4-pixel coloured frame. Other forms are
    ''' filled plain white.
    ''' </summary>
    Public Sub DrawBorder(e As PaintEventArgs)
        Dim highlight As Boolean

        If Me Is FORMGraph Then
            Dim gList As List(Of GraphForm) = Me.GetGraphs
            ' Index 0 and unnamed graphs can set highlight, while any named graph after index 0
            ' resets it to False. The result therefore depends on order: a changed index 0
            ' followed by a named graph ends with no highlight.
            For x As Integer = 0 To gList.Count - 1
                If x = 0 Then 'is newtgraph
                    If gList(x).GraphGraphset.ChangedFormat Then highlight = True

                ElseIf gList(x).GraphGraphset.Name = "" Then
                    If gList(x).GraphGraphset.ChangedFormat Then highlight = True
                Else
                    highlight = False
                End If
            Next

            ' An unnamed graphset takes the new-edit colour whatever the highlight is. After that,
            ' highlight picks the edit colour over the normal one.
            If Me.GraphGraphset.Name = "" Then
                e.Graphics.Clear(GraphHighlightcolorEditNew)
            ElseIf highlight Then
                e.Graphics.Clear(GraphHighlightcolorEdit)
            Else
                e.Graphics.Clear(GraphHighlightcolor)
            End If
            e.Graphics.FillRectangle(Brushes.White, 4, 4, e.ClipRectangle.Width - 8, e.ClipRectangle.Height - 8)
        Else
            e.Graphics.FillRectangle(Brushes.White, e.ClipRectangle)
        End If

        Splitter2.Invalidate()

    End Sub

    ''' <summary>
    ''' Clones the selected text annotation, adds it to the chart and anchors it to the pane. The
    ''' original anchor must be a PaneAnchorPoint for the coordinate casts to work.
    ''' </summary>
    Private Sub tb_gr_AnnotationDuplicate_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs)

        If TypeOf currentGraphObject Is DevExpress.XtraCharts.TextAnnotation Then
            Dim copyAnnotation As DevExpress.XtraCharts.TextAnnotation
            Dim xAxis, yAxis As Double
            Dim originalAnnotation = CType(currentGraphObject, DevExpress.XtraCharts.TextAnnotation)

            copyAnnotation = CType(originalAnnotation.Clone, DevExpress.XtraCharts.TextAnnotation)

            Me.GRA_Data.AnnotationRepository.Add(copyAnnotation)

            xAxis = CType(CType(originalAnnotation.AnchorPoint, DevExpress.XtraCharts.PaneAnchorPoint).AxisXCoordinate.AxisValue, Double)
            yAxis = CType(CType(originalAnnotation.AnchorPoint, DevExpress.XtraCharts.PaneAnchorPoint).AxisYCoordinate.AxisValue, Double)

            'offset in the direction of SE
            copyAnnotation.AnchorPoint = New DevExpress.XtraCharts.PaneAnchorPoint

            ' The copy is shifted by 3% of each visible range, right on X and down on Y. With X
            ' showing 0 to 100, an original at 40 puts the copy at 43.
            CType(copyAnnotation.AnchorPoint, DevExpress.XtraCharts.PaneAnchorPoint).AxisXCoordinate.AxisValue = xAxis + ((Me.GraphAxisX.VisualRange.MaxValue - Me.GraphAxisX.VisualRange.MinValue) * 0.03)
            CType(copyAnnotation.AnchorPoint, DevExpress.XtraCharts.PaneAnchorPoint).AxisYCoordinate.AxisValue = yAxis - ((Me.GraphAxisY.VisualRange.MaxValue - Me.GraphAxisY.VisualRange.MinValue) * 0.03)
            ' Selection moves to the copy, so the next edit or duplicate acts on the new
            ' annotation.
            Me.GRA_Data.SelectedItems.Clear()
            Me.GRA_Data.SelectedItems.Add(copyAnnotation)

        End If

    End Sub

End Class
