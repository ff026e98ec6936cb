' Edits how a chart's series are drawn. SetSeries binds the dialog to a given chart, or to a new
' sample chart with four default series, and adds one GraphFmtUC row for each visible series
' except "Junctions". The row panel shows at most ten rows. The top-level style, thickness, marker
' and shape controls push their value into every row, and the loading flag mutes those handlers
' while controls are filled in by code. Palettes are chosen in a separate modal form that borrows
' pnlPalette. Picking a palette copies its colors onto each series view and refreshes the rows.
Imports System.ComponentModel
Imports System.Windows.Forms
Public Class GraphFmtSeries
    ''' <summary>
    ''' Every handler reads this chart, so SetSeries must run before the dialog is used.
    ''' </summary>
    Dim chart As DevExpress.XtraCharts.ChartControl
    ''' <summary>
    ''' Set while SetSeries or btnReset fill controls by code, so the change handlers return early
    ''' instead of copying those values into every row.
    ''' </summary>
    Dim loading As Boolean
    ''' <summary>
    ''' A new form is made on each palette button click and disposed after ShowDialog returns; the
    ''' palette OK and Cancel buttons close it through this field.
    ''' </summary>
    Dim frmPallete As Form
    Friend Sub SetSeries(ByVal gr As DevExpress.XtraCharts.ChartControl)

        ' With no chart given, a standalone chart is built, and the shared DefaultSeriesByKey list
        ' is cleared first so repeated calls leave exactly these four keys.
        If gr Is Nothing Then
            chart = New DevExpress.XtraCharts.ChartControl
            DefaultSeriesByKey.Clear()
            DefaultSeriesByKey.Add(New SeriesByKey("System", Color.Aqua, 1, DevExpress.XtraCharts.DashStyle.Solid))
            DefaultSeriesByKey.Add(New SeriesByKey("Composite", Color.Red, 1, DevExpress.XtraCharts.DashStyle.Solid))
            DefaultSeriesByKey.Add(New SeriesByKey("AOR", Color.Bisque, 1, DevExpress.XtraCharts.DashStyle.Solid))
            DefaultSeriesByKey.Add(New SeriesByKey("POR", Color.BurlyWood, 1, DevExpress.XtraCharts.DashStyle.Solid))
            For Each key In DefaultSeriesByKey
                Dim newSeries = FORMGraph.GraphSeriesSwiftNew()
                DirectCast(newSeries.View, DevExpress.XtraCharts.SwiftPlotSeriesView).LineStyle.Thickness = key.LineThick
                DirectCast(newSeries.View, DevExpress.XtraCharts.SwiftPlotSeriesView).LineStyle.DashStyle = key.LineDashStyle
                DirectCast(newSeries.View, DevExpress.XtraCharts.SwiftPlotSeriesView).Color = key.LineColor
                newSeries.LegendText = key.Key
                chart.Series.Add(newSeries)
            Next
        Else
            chart = gr
        End If

        ' The panel is hidden while its rows are rebuilt.
        pnlLines.Visible = False
        loading = True

        'combo box style
        cmbShapeStyle.BindEnum(GetType(DevExpress.XtraCharts.MarkerKind))

        cmbLineStyle.BindEnum(GetType(DevExpress.XtraCharts.DashStyle))
        cmbLineStyle.AFTList.RemoveAt(0)

        cmbShapeStyle.SelectedIndex = 0

        tbLineThick.Value = 1

        cmbShapeStyle.AFTListSetSelectedItem("Circle", True)

        chkShowMarker.Checked = False

        ' The palette editor works directly on the chart's own palette repository.
        PaletteEditControl1.PaletteRepository = chart.PaletteRepository

        For Each c As Control In Me.PaletteEditControl1.Controls
            If TypeOf c Is DevExpress.XtraEditors.SimpleButton Then
                c.Visible = False
            End If
        Next

        Dim i As Integer
        Dim gh As Integer
        pnlLines.Controls.Clear()

        ' A row is docked Top and brought to front, so it docks after the rows added before it and
        ' the rows appear in series order from top to bottom.
        For i = 0 To chart.Series.Count - 1

            If chart.Series(i).Name = "Junctions" Or Not chart.Series(i).Visible Then Continue For

            Dim s As New GraphFmtUC

            ' gh stays 0 when every series is skipped, which makes the panel and the visible row
            ' area zero high.
            gh = s.Height

            s.Series = chart.Series(i)

            s.SetControlsFromSeries()

            s.Dock = DockStyle.Top

            pnlLines.Controls.Add(s)

            s.BringToFront()

        Next

        ' The panel is tall enough for every row, for example 5 rows of 28 give 140.
        pnlLines.Height = pnlLines.Controls.Count * gh

        Dim showheight As Integer
        ' Past 10 rows only 10 are shown and pnlSeries scrolls the rest. With 12 rows 28 high,
        ' pnlLines is 336 tall and 280 is visible.
        If pnlLines.Controls.Count > 10 Then
            showheight = 10 * gh
        Else
            showheight = pnlLines.Controls.Count * gh
        End If

        ' The client height fits the top panel, the visible rows and the separator, for example 3
        ' rows of 28 add 84.
        Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width, pnlTop.Height + showheight + pnlSep.Height)

        ' Only the first series decides; the marker controls are hidden for a swift plot view,
        ' which is the kind the sample chart above uses.
        If chart.Series.Count > 0 Then
            If TypeOf chart.Series(0).View Is DevExpress.XtraCharts.SwiftPlotSeriesView Then
                Label2.Visible = False
                cmbShapeStyle.Visible = False
                chkShowMarker.Visible = False
                lblMarker.Visible = False
            Else
                Label2.Visible = True
                cmbShapeStyle.Visible = True
                chkShowMarker.Visible = True
                lblMarker.Visible = True
            End If
        End If

        loading = False
        pnlLines.Visible = True

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hosts pnlPalette in a temporary modal form. The panel is removed before Dispose so it is not
    ''' disposed with the form and can be shown again.
    ''' </summary>
    Private Sub btnPalette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPalette.Click

        frmPallete = New Form
        frmPallete.Controls.Add(pnlPalette)

        pnlPalette.Top = 0
        pnlPalette.Left = 0
        frmPallete.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        frmPallete.ClientSize = pnlPalette.Size

        ' With no parent control, the palette form sits centered above this dialog and is clamped
        ' at 0. For example, Left 100, Width 400 and a palette width of 300 give 100 + 200 - 150 =
        ' 150.
        If Me.Parent Is Nothing Then
            frmPallete.StartPosition = FormStartPosition.Manual
            frmPallete.Left = CInt(Me.Left + Me.Width / 2 - frmPallete.Width / 2)
            frmPallete.Top = Me.Top - frmPallete.Height

            If frmPallete.Top < 0 Then
                frmPallete.Top = 0
            End If


            If frmPallete.Left < 0 Then
                frmPallete.Left = 0
            End If

            frmPallete.AutoSize = True
            frmPallete.ControlBox = False
            frmPallete.Text = "Select Palette"

        Else
            frmPallete.StartPosition = FormStartPosition.CenterParent

        End If

        frmPallete.ShowDialog()
        frmPallete.Controls.Remove(pnlPalette)
        frmPallete.Dispose()

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOKPalette.Click
        frmPallete.Close()
    End Sub

    ''' <summary>
    ''' Ignored while loading. Explicit view colors are cleared, the selected palette is applied,
    ''' its entries are read, entry i is given to series i, and every row re-reads its series.
    ''' </summary>
    Private Sub PaletteEditControl1_OnPaletteChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaletteEditControl1.OnPaletteChanged

        If loading Then
            Exit Sub
        End If


        ' In an XY diagram, every series except Junctions is cast to LineSeriesView, so its
        ' markers can share the line color.
        If TypeOf chart.Diagram Is DevExpress.XtraCharts.XYDiagram Then
            For Each s As DevExpress.XtraCharts.Series In chart.Series
                If s.Name = "Junctions" Then
                Else
                    s.View.Color = Color.Empty
                    DirectCast(s.View, DevExpress.XtraCharts.LineSeriesView).LineMarkerOptions.Color = Color.Empty
                    DirectCast(s.View, DevExpress.XtraCharts.LineSeriesView).LineMarkerOptions.BorderColor = Color.Empty
                End If
            Next

            chart.PaletteName = PaletteEditControl1.SelectedPalette.Name

            Dim myPallete() = chart.GetPaletteEntries(chart.Series.Count - 0)

            ' The same index picks both the series and the palette entry, so a Junctions series
            ' still uses up the entry at its position.
            For i = 0 To chart.Series.Count - 1
                If chart.Series(i).Name = "Junctions" Then
                    Continue For
                End If

                With DirectCast(chart.Series(i).View, DevExpress.XtraCharts.LineSeriesView)

                    .Color = myPallete(i).Color
                    .LineMarkerOptions.Color = myPallete(i).Color
                    .LineMarkerOptions.BorderColor = myPallete(i).Color
                    ' The marker fill is set to Solid so the marker shows the palette color.
                    .LineMarkerOptions.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid

                End With

            Next

            For ilines = 0 To pnlLines.Controls.Count - 1
                Dim SER = DirectCast(pnlLines.Controls(ilines), GraphFmtUC)
                SER.SetControlsFromSeries()

            Next
        Else
            ' In any other diagram, every series except Junctions is treated as a swift plot view
            ' and only its color is set.
            For Each s As DevExpress.XtraCharts.Series In chart.Series
                If s.Name = "Junctions" Then
                Else
                    s.View.Color = Color.Empty
                End If
            Next

            chart.PaletteName = PaletteEditControl1.SelectedPalette.Name

            Dim myPallete() = chart.GetPaletteEntries(chart.Series.Count - 0)

            For i = 0 To chart.Series.Count - 1
                If chart.Series(i).Name = "Junctions" Then
                    Continue For
                End If

                With DirectCast(chart.Series(i).View, DevExpress.XtraCharts.SwiftPlotSeriesView)

                    .Color = myPallete(i).Color

                End With

            Next

            For ilines = 0 To pnlLines.Controls.Count - 1
                Dim SER = DirectCast(pnlLines.Controls(ilines), GraphFmtUC)
                SER.SetControlsFromSeries()

            Next

        End If

        ' The colors were copied onto each view above, so the chart's palette name is set back to
        ' Default afterward.
        chart.PaletteName = "Default"

    End Sub

    ''' <summary>
    ''' Resets the series part of the graph form, then has each row re-read its series.
    ''' TrackBar.Value set in code raises ValueChanged but not Scroll, so the rows' thickness is not
    ''' pushed here.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click

        FORMGraph.GraphReset(GraphForm.GraphAreaEnum.Series)

        For Each s As GraphFmtUC In pnlLines.Controls
            s.SetControlsFromSeries()
        Next

        cmbLineStyle.AFTListSetSelectedItem("Solid", True)
        tbLineThick.Value = 2
        lblLineThick.Text = CStr(2)

    End Sub

    ''' <summary>
    ''' Each row restores its own settings, and then the top-level controls are reset without
    ''' broadcasting.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

        For Each s As GraphFmtUC In pnlLines.Controls
            s.Reset()
        Next

        ' This runs after the rows are reset. The change handler is muted here so their restored
        ' dash style is kept.
        loading = True
        cmbLineStyle.SelectedIndex = 1
        tbLineThick.Value = 2
        lblLineThick.Text = CStr(2)
        loading = False


    End Sub

    ''' <summary>
    ''' Each row's Reset runs before the dialog closes.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click

        For Each s As GraphFmtUC In pnlLines.Controls
            s.Reset()
        Next


        Me.Close()

    End Sub

    ''' <summary>
    ''' Only the colors are reset in each row after the palette form closes, so other style edits
    ''' are kept.
    ''' </summary>
    Private Sub btnCancelPalette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelPalette.Click
        frmPallete.Close()

        For Each s As GraphFmtUC In pnlLines.Controls
            s.ResetColorOnly()

        Next

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub GraphFmtSeries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' The label mirrors the trackbar for both user and code changes.
    ''' </summary>
    Private Sub tbLineThick_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLineThick.ValueChanged
        lblLineThick.Text = CStr(tbLineThick.Value)
    End Sub

    ''' <summary>
    ''' The index is copied as is, so each row's style list must list the dash styles in the same
    ''' order as this one.
    ''' </summary>
    Private Sub cmbLineStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLineStyle.SelectedIndexChanged

        If loading Then Exit Sub

        For Each s As GraphFmtUC In pnlLines.Controls
            s.cmbLineStyle.SelectedIndex = cmbLineStyle.SelectedIndex
        Next

    End Sub

    ''' <summary>
    ''' Uses Scroll rather than ValueChanged, so only user drags reach the rows, and the Value
    ''' assignments in SetSeries, btnDefault and btnReset do not.
    ''' </summary>
    Private Sub tbLineThick_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles tbLineThick.Scroll

        If loading Then Exit Sub
        For Each s As GraphFmtUC In pnlLines.Controls
            s.tbLineThick.Value = tbLineThick.Value
        Next

    End Sub

    ''' <summary>
    ''' Copies the marker checkbox state into every row.
    ''' </summary>
    Private Sub chkShowMarker_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowMarker.CheckedChanged

        If loading Then Exit Sub
        For Each s As GraphFmtUC In pnlLines.Controls
            s.chkShowMarker.Checked = chkShowMarker.Checked
        Next

    End Sub

    ''' <summary>
    ''' Copies the shape index into every row, which relies on the rows listing the marker kinds in
    ''' the same order.
    ''' </summary>
    Private Sub cmbShapeStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbShapeStyle.SelectedIndexChanged

        If loading Then Exit Sub
        For Each s As GraphFmtUC In pnlLines.Controls
            s.cmbShapeStyle.SelectedIndex = cmbShapeStyle.SelectedIndex
        Next



    End Sub
End Class
