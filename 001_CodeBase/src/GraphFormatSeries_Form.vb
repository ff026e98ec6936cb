' Edits the line and marker formatting of a DevExpress chart's series. SetSeries must run first:
' it binds the form to a given chart, or to a new one built from four default keyed series. It
' then stacks one GraphFormat_UC row per visible series other than Junctions and sizes the window
' to fit. The top controls copy their value into every row, and the shared loading flag silences
' those handlers while values are set in code. The palette popup recolours the series from a
' palette, and the colours saved in currentColors let its cancel button restore each row by
' position.
Imports DevExpress.XtraCharts


Friend Class GraphFormatSeries_Form


    ''' <summary>
    ''' Set only by SetSeries; every handler that reads it assumes SetSeries has already run.
    ''' </summary>
    Private chart As ChartControl
    ''' <summary>
    ''' True while controls are set in code, so the change handlers exit instead of copying
    ''' top-level values onto every row.
    ''' </summary>
    Dim loading As Boolean

    Friend Sub SetSeries(ByVal gr As DevExpress.XtraCharts.ChartControl)

        Dim s As Series
        Dim i As Integer
        Dim H As Integer
        Dim h2 As Integer

        ' With no chart given, a new chart is filled from Graph.DefaultSeriesByKey. The list is
        ' cleared first, so repeated calls never leave duplicate keys in it.
        If gr Is Nothing Then

            chart = New DevExpress.XtraCharts.ChartControl
            Graph.DefaultSeriesByKey.Clear()
            Graph.DefaultSeriesByKey.Add(New Graph.SeriesByKey("System", Color.Aqua, 1, DashStyle.Solid))
            Graph.DefaultSeriesByKey.Add(New Graph.SeriesByKey("Composite", Color.Red, 1, DashStyle.Solid))
            Graph.DefaultSeriesByKey.Add(New Graph.SeriesByKey("AOR", Color.Bisque, 1, DashStyle.Solid))
            Graph.DefaultSeriesByKey.Add(New Graph.SeriesByKey("POR", Color.BurlyWood, 1, DashStyle.Solid))
            For Each SK As Graph.SeriesByKey In Graph.DefaultSeriesByKey
                s = GlobalDeclarations.FORMGraph.GraphSeriesSwiftNew
                ' The casts assume GraphSeriesSwiftNew returns a series whose view is a
                ' SwiftPlotSeriesView.
                CType(s.View, SwiftPlotSeriesView).LineStyle.Thickness = SK.LineThick
                CType(s.View, SwiftPlotSeriesView).LineStyle.DashStyle = SK.LineDashStyle
                CType(s.View, SwiftPlotSeriesView).Color = SK.LineColor
                s.LegendText = SK.Key
                chart.Series.Add(s)
            Next

        Else
            chart = gr
        End If
        ' The list stays hidden while its rows are rebuilt and is shown again at the end of the
        ' method.
        pnlLines.Visible = False
        loading = True
        Me.cmbShapeStyle.BindEnum(GetType(MarkerKind))
        Me.cmbLineStyle.BindEnum(GetType(DashStyle))
        Me.cmbLineStyle.AFTList.RemoveAt(0)   'remove 1st item because it's 0.000 inch
        Me.cmbShapeStyle.SelectedIndex = 0
        Me.tbLineThick.Value = 1
        Me.cmbShapeStyle.AFTListSetSelectedItem("Circle", True)
        Me.chkShowMarker.Checked = False

        ' The editor uses the chart's own repository, so the palette name it selects can be set on
        ' the chart as is.
        Me.PaletteEditControl1.PaletteRepository = chart.PaletteRepository
        'Removes OK and CANCEL buttons
        For Each ctrl As Control In PaletteEditControl1.Controls
            If TypeOf ctrl Is DevExpress.XtraEditors.SimpleButton Then
                ctrl.Visible = False
            End If
        Next

        ' Rows are rebuilt from scratch. Docking each row to the top and then bringing it to the
        ' front stacks it below the rows added before it, so the rows follow series order.
        pnlLines.Controls.Clear()
        For i = 0 To chart.Series.Count - 1
            If chart.Series(i).Name = "Junctions" Or (chart.Series(i).Visible = False) Then
                Continue For
            End If
            Dim gu As New GraphFormat_UC
            ' h2 keeps the height of the last row created. If no row is built, it stays 0 and the
            ' list height becomes 0.
            h2 = gu.Height
            gu.Series = chart.Series(i)
            gu.SetControlsFromSeries()
            gu.Dock = DockStyle.Top
            pnlLines.Controls.Add(gu)
            gu.BringToFront()
        Next i
        pnlLines.Height = pnlLines.Controls.Count * h2

        ' With more than 10 rows, only ten are shown and pnlSeries scrolls. For 28 px rows, 12
        ' rows give a 336 px list in a 280 px window, and 5 rows give 140 px.
        If pnlLines.Controls.Count > 10 Then
            H = 10 * h2
        Else
            H = pnlLines.Controls.Count * h2
        End If

        ' Window height is the top panel plus the visible part of the list plus the separator.
        Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width, Me.pnlTop.Height + H + Me.pnlSep.Height)


        ' Only the first series decides whether the marker controls are shown; swift-plot views
        ' have no markers.
        If chart.Series.Count > 0 Then
            If TypeOf chart.Series(0).View Is SwiftPlotSeriesView Then
                Label2.Visible = False
                Me.cmbShapeStyle.Visible = False
                Me.chkShowMarker.Visible = False
                Me.lblMarker.Visible = False
            Else
                Label2.Visible = True
                Me.cmbShapeStyle.Visible = True
                Me.chkShowMarker.Visible = True
                Me.lblMarker.Visible = True
            End If
        End If

        loading = False
        pnlLines.Visible = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Dim frmPallete As Form

    ''' <summary>
    ''' pnlPalette is moved into a temporary form and shown modally. It is removed again before
    ''' Dispose so that it is not disposed along with the form.
    ''' </summary>
    Private Sub btnPalette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPalette.Click

        frmPallete = New System.Windows.Forms.Form
        frmPallete.FormBorderStyle = FormBorderStyle.FixedToolWindow
        frmPallete.ControlBox = False
        frmPallete.Text = "Palette"
        frmPallete.MaximizeBox = False
        frmPallete.Controls.Add(pnlPalette)
        Me.pnlPalette.Top = 0
        Me.pnlPalette.Left = 0
        frmPallete.FormBorderStyle = FormBorderStyle.FixedDialog
        frmPallete.ClientSize = Me.pnlPalette.Size

        pnlPalette.Visible = True
        If Parent Is Nothing Then
            frmPallete.StartPosition = FormStartPosition.Manual
            ' Centres the popup above this form. For example, Left 400 and Width 300 with a popup
            ' 200 wide give 400 + 150 - 100 = 450. Negative positions are clamped to 0.
            frmPallete.Left = CInt(Me.Left + (Me.Width / 2) - (frmPallete.Width / 2))
            frmPallete.Top = Me.Top - frmPallete.Height
            If frmPallete.Top < 0 Then frmPallete.Top = 0
            If frmPallete.Left < 0 Then frmPallete.Left = 0
            frmPallete.AutoSize = True
            frmPallete.ControlBox = False
            frmPallete.Text = "Select Palette"
        Else
            frmPallete.StartPosition = FormStartPosition.CenterParent
        End If

        ' Saves each row's line colour, in row order, so btnCancelPalette can restore it by index.
        currentColors.Clear()
        For Each UC As GraphFormat_UC In pnlLines.Controls
            currentColors.Add(UC.btnLineColor.BackColor)
        Next
        frmPallete.ShowDialog()
        frmPallete.Controls.Remove(pnlPalette)
        frmPallete.Dispose()

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOKPalette.Click
        frmPallete.Close()
    End Sub

    ''' <summary>
    ''' Explicit colours are cleared and PaletteName is set so that GetPaletteEntries returns the
    ''' chosen palette. Entry ii goes to series ii, so Junctions still uses up an index. The rows
    ''' are then refreshed from their series.
    ''' </summary>
    Private Sub PaletteEditControl1_OnPaletteChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaletteEditControl1.OnPaletteChanged
        If loading Then Exit Sub
        ' The XYDiagram branch treats series as LineSeriesView and also recolours marker fill and
        ' border. The other branch assumes SwiftPlotSeriesView and sets only the line colour.
        If TypeOf chart.Diagram Is XYDiagram Then
            Dim series2 As Series
            For Each series2 In chart.Series
                If series2.Name = "Junctions" Then Continue For
                series2.View.Color = Color.Empty
                CType(series2.View, LineSeriesView).LineMarkerOptions.Color = Color.Empty 'reset marker color to force use of PaletteName
                CType(series2.View, LineSeriesView).LineMarkerOptions.BorderColor = Color.Empty
            Next

            chart.PaletteName = PaletteEditControl1.SelectedPalette.Name

            ' Asking for one entry per series keeps index ii valid for every series in the loop
            ' below.
            Dim palleteColors As PaletteEntry() = chart.GetPaletteEntries(chart.Series.Count)

            For ii As Integer = 0 To chart.Series.Count - 1
                If chart.Series(ii).Name = "Junctions" Then
                    Continue For
                End If
                Dim lineView1 As LineSeriesView = CType(chart.Series(ii).View, LineSeriesView)
                lineView1.Color = palleteColors(ii).Color
                lineView1.LineMarkerOptions.Color = palleteColors(ii).Color
                lineView1.LineMarkerOptions.BorderColor = palleteColors(ii).Color
                lineView1.LineMarkerOptions.FillStyle.FillMode = FillMode.Solid
            Next ii


            Dim ctrl As GraphFormat_UC
            Dim I As Integer
            For I = 0 To pnlLines.Controls.Count - 1
                ctrl = pnlLines.Controls(I)
                ctrl.SetControlsFromSeries()
            Next I
        Else
            Dim series2 As Series
            For Each series2 In chart.Series
                If series2.Name = "Junctions" Then Continue For

                series2.View.Color = Color.Empty
            Next

            chart.PaletteName = PaletteEditControl1.SelectedPalette.Name

            Dim palleteColors As PaletteEntry() = chart.GetPaletteEntries(chart.Series.Count)

            For ii As Integer = 0 To chart.Series.Count - 1
                If chart.Series(ii).Name = "Junctions" Then
                    Continue For
                End If
                Dim lineView1 As SwiftPlotSeriesView = CType(chart.Series(ii).View, SwiftPlotSeriesView)
                lineView1.Color = palleteColors(ii).Color
            Next ii


            Dim ctrl As GraphFormat_UC
            Dim I As Integer
            For I = 0 To pnlLines.Controls.Count - 1
                ctrl = pnlLines.Controls(I)
                ctrl.SetControlsFromSeries()
            Next I


        End If

        'Reset it back to Default because we are going to override colors down the line
        chart.PaletteName = "Default"
    End Sub

    ''' <summary>
    ''' The series are reset through the graph form, each row reloads from its series, and the top
    ''' controls show Solid and thickness 2.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        GlobalDeclarations.FORMGraph.GraphReset(Graph_UC.GraphAreaEnum.Series)

        Dim ctrl As GraphFormat_UC
        For Each ctrl In pnlLines.Controls
            ctrl.SetControlsFromSeries()
        Next
        Me.cmbLineStyle.AFTListSetSelectedItem("Solid", True)
        Me.tbLineThick.Value = 2
        Me.lblLineThick.Text = 2
    End Sub

    ''' <summary>
    ''' Each row restores its own state. loading is raised so that setting the top controls here
    ''' does not push index 1 and thickness 2 back onto the rows.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Dim ctrl As GraphFormat_UC
        For Each ctrl In pnlLines.Controls
            ctrl.Reset()
        Next
        loading = True
        Me.cmbLineStyle.SelectedIndex = 1
        Me.tbLineThick.Value = 2
        Me.lblLineThick.Text = 2
        loading = False

    End Sub

    ''' <summary>
    ''' Rows are reset before closing, so edits made in this dialog are undone.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Dim ctrl As GraphFormat_UC
        For Each ctrl In pnlLines.Controls
            ctrl.Reset()
        Next

        Me.Close()

    End Sub

    ''' <summary>
    ''' Restores row colours by position from the snapshot. This relies on pnlLines having the same
    ''' rows as when btnPalette opened the popup.
    ''' </summary>
    Private Sub btnCancelPalette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelPalette.Click
        frmPallete.Close()
        Dim ctrl As GraphFormat_UC
        Dim I As Integer
        For I = 0 To pnlLines.Controls.Count - 1
            ctrl = pnlLines.Controls(I)
            ctrl.ResetColorOnly(currentColors(I))
        Next I
    End Sub

    Dim currentColors As New List(Of System.Drawing.Color)

    Friend Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Enter closes the form through btnOK only when the general preference asks for it.
    ''' </summary>
    Private Sub GraphFmtSeries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ComponentData.GeneralPref.EnterToCloseForm Then
            Me.AcceptButton = Me.btnOK
        Else
            Me.AcceptButton = Nothing
        End If

        CommonControls.SetFonts(Me)

    End Sub

    Private Sub tbLineThick_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbLineThick.ValueChanged
        Me.lblLineThick.Text = tbLineThick.Value
    End Sub

    ''' <summary>
    ''' Only the index is copied, so each row's combo must list its items in the same order as this
    ''' one.
    ''' </summary>
    Private Sub cmbLineStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLineStyle.SelectedIndexChanged
        If loading Then Exit Sub
        Dim ctrl As GraphFormat_UC
        For Each ctrl In pnlLines.Controls
            ctrl.cmbLineStyle.SelectedIndex = cmbLineStyle.SelectedIndex
        Next
    End Sub

    ''' <summary>
    ''' Scroll fires only when the user moves the slider, so changes to Value made in code reach the
    ''' label but not the rows.
    ''' </summary>
    Private Sub tbLineThick_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles tbLineThick.Scroll
        If loading Then Exit Sub
        Dim ctrl As GraphFormat_UC
        For Each ctrl In pnlLines.Controls
            ctrl.tbLineThick.Value = tbLineThick.Value
        Next
    End Sub

    ''' <summary>
    ''' Applies the top checkbox to every row's marker checkbox.
    ''' </summary>
    Private Sub chkShowMarker_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowMarker.CheckedChanged
        If loading Then Exit Sub
        Dim ctrl As GraphFormat_UC
        For Each ctrl In pnlLines.Controls
            ctrl.chkShowMarker.Checked = chkShowMarker.Checked
        Next
    End Sub

    ''' <summary>
    ''' Copies the selected marker shape by index to every row.
    ''' </summary>
    Private Sub cmbShapeStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbShapeStyle.SelectedIndexChanged
        If loading Then Exit Sub
        Dim ctrl As GraphFormat_UC
        For Each ctrl In pnlLines.Controls
            ctrl.cmbShapeStyle.SelectedIndex = Me.cmbShapeStyle.SelectedIndex
        Next
    End Sub

    Private Sub PnlSeries_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlSeries.Paint

    End Sub


End Class
