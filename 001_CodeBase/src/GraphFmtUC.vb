' A user control that edits how one chart series is drawn: line thickness, dash style, line and
' marker colour, marker shape and visibility, legend text and legend check state.
' SetControlsFromSeries reads the series into the controls. On its first call it also binds the
' enum lists and snapshots the starting values that Reset and ResetColorOnly later restore. Each
' user edit runs SetSeriesFromControls, which writes every control back to the series, and then
' raises PropertyChanged with the changed control. While the shared Loaded flag is False, the
' change handlers do nothing, so code that fills the controls does not write half-set values back.
Imports DevExpress.XtraCharts
Imports DevExpress.Utils
Imports System.ComponentModel
Friend Class GraphFmtUC


    ''' <summary>
    ''' Gate for the change handlers. It is set False while code fills the controls, and True once
    ''' they match the series or after Load.
    ''' </summary>
    Private Loaded As Boolean
    ''' <summary>
    ''' Snapshot of the series as first bound, taken once in SetControlsFromSeries. For a swift plot
    ''' view the marker colour, marker kind and marker visibility are never captured and keep their
    ''' defaults.
    ''' </summary>
    Private InitLineThick As Integer
    Private initLineColor As Color
    Private initShapeColor As Color
    Private initShowMarker As DefaultBoolean
    Private initLegendText As String
    Private initMarkerKind As MarkerKind
    Private initLegendShow As Boolean
    Private initLineStyle As DashStyle


    ''' <summary>
    ''' The series being edited, hidden from the designer property grid. It may be Nothing, in which
    ''' case SetSeriesFromControls writes nothing.
    ''' </summary>
    <Browsable(False)> _
    Friend Property Series() As Series

    ''' <summary>
    ''' Raised after a user edit has already been written to the series. It passes the control that
    ''' changed, so a listener can tell which setting moved.
    ''' </summary>
    Friend Event PropertyChanged(ByVal ctrl As Control)

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


        If Me.DesignMode = True Then
            Exit Sub
        End If
    End Sub


    Private Sub GraphFmtUC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Until the control has loaded, handler-driven writes to the series are suppressed.
        Loaded = True
    End Sub

    ''' <summary>
    ''' Restores every control to the snapshot taken on the first SetControlsFromSeries call, then
    ''' pushes it to the series in one write at the end.
    ''' </summary>
    Friend Sub Reset()
        ' Clearing Loaded stops each assignment below from firing its handler and writing a partly
        ' restored state to the series.
        Loaded = False
        lblLineThick.Text = InitLineThick
        tbLineThick.Value = InitLineThick
        btnLineColor.BackColor = initLineColor
        tbLineThick.ColorBarInner = initLineColor
        tbLineThick.ColorBarOuter = initLineColor
        tbLineThick.ColorElapsedInner = initLineColor
        tbLineThick.ColorElapsedOuter = initLineColor

        btnShapeColor.BackColor = initShapeColor

        ' Only DefaultBoolean.True ticks the box; False and Default both leave it unticked.
        chkShowMarker.Checked = IIf(initShowMarker = DefaultBoolean.True, True, False)
        txtLegendText.Text = initLegendText

        ' Items are picked by the enum's integer value, which is what BindEnum bound the list to.
        cmbShapeStyle.AFTListSetSelectedItem(CInt(initMarkerKind), True)
        cmbLineStyle.AFTListSetSelectedItem(CInt(initLineStyle), True)
        chkShowSeries.Checked = initLegendShow
        Loaded = True

        SetSeriesFromControls()

    End Sub

    ''' <summary>
    ''' Like Reset, but only the line and marker colours return to their snapshot. Thickness, styles
    ''' and legend settings keep their current control values, and those are still written to the
    ''' series.
    ''' </summary>
    Friend Sub ResetColorOnly()
        Loaded = False
        btnLineColor.BackColor = initLineColor
        tbLineThick.ColorBarInner = initLineColor
        tbLineThick.ColorBarOuter = initLineColor
        tbLineThick.ColorElapsedInner = initLineColor
        tbLineThick.ColorElapsedOuter = initLineColor

        btnShapeColor.BackColor = initShapeColor

        Loaded = True

        SetSeriesFromControls()
    End Sub

    ''' <summary>
    ''' Copies every control's value onto the series without checking Loaded, so the callers decide
    ''' when it runs. Line views get thickness, dash style, colour and all marker settings, swift
    ''' plot views only thickness, dash style and colour, and legend text and check state are set
    ''' for any view.
    ''' </summary>
    Friend Sub SetSeriesFromControls()
        If Series Is Nothing Then Exit Sub 'occurs for polar series which do not have control ability
        If TypeOf Series.View Is LineSeriesView Then
            CType(Series.View, LineSeriesView).LineStyle.Thickness = tbLineThick.Value
            CType(Series.View, LineSeriesView).LineStyle.DashStyle = CInt(cmbLineStyle.SelectedItem.value)
            CType(Series.View, LineSeriesView).Color = btnLineColor.BackColor

            CType(Series.View, LineSeriesView).LineMarkerOptions.Kind = CInt(cmbShapeStyle.SelectedItem.value)
            ' Marker size follows the line thickness, so a thickness of 3 gives markers of size
            ' 12.
            CType(Series.View, LineSeriesView).LineMarkerOptions.Size = tbLineThick.Value * 4
            CType(Series.View, LineSeriesView).LineMarkerOptions.Color = btnShapeColor.BackColor
            ' The marker border takes the line colour, while its fill takes the shape colour.
            CType(Series.View, LineSeriesView).LineMarkerOptions.BorderColor = btnLineColor.BackColor

            ' The checkbox maps to DefaultBoolean True or False, never Default.
            CType(Series.View, LineSeriesView).MarkerVisibility = CInt(IIf(chkShowMarker.Checked, DefaultBoolean.True, DefaultBoolean.False))


        End If

        'do similar for swift plot series
        If TypeOf Series.View Is SwiftPlotSeriesView Then
            CType(Series.View, SwiftPlotSeriesView).LineStyle.Thickness = tbLineThick.Value
            CType(Series.View, SwiftPlotSeriesView).LineStyle.DashStyle = CInt(cmbLineStyle.SelectedItem.value)
            CType(Series.View, SwiftPlotSeriesView).Color = btnLineColor.BackColor

        End If
        Series.LegendText = txtLegendText.Text
        Series.CheckedInLegend = chkShowSeries.Checked
    End Sub

    ''' <summary>
    ''' Fills the controls from the series while Loaded is held False, so no handler writes back
    ''' during filling. The enum lists and the snapshot are set up only while the shape list is
    ''' still empty, so later calls refresh the controls but keep the first snapshot for Reset.
    ''' </summary>
    Friend Sub SetControlsFromSeries()
        Loaded = False
        Try

            'need to init more than once to show child items which will have copied parent properties if need be
            If cmbShapeStyle.Items.Count = 0 Then
                'setup shape style selection
                cmbShapeStyle.BindEnum(GetType(DevExpress.XtraCharts.MarkerKind))

                cmbLineStyle.BindEnum(GetType(DevExpress.XtraCharts.DashStyle))
                'not sure if we want custom one??? - perhaps
                cmbLineStyle.AFTList.RemoveAt(0)

                'save initial values
                initLegendText = Series.LegendText
                initLegendShow = Series.CheckedInLegend

                If TypeOf (Series.View) Is LineSeriesView Then
                    InitLineThick = CType(Series.View, LineSeriesView).LineStyle.Thickness

                    initLineStyle = CType(Series.View, LineSeriesView).LineStyle.DashStyle

                    initLineColor = CType(Series.View, LineSeriesView).Color
                    initShapeColor = CType(Series.View, LineSeriesView).LineMarkerOptions.Color

                    initShowMarker = CType(Series.View, LineSeriesView).MarkerVisibility
                    initMarkerKind = CType(Series.View, LineSeriesView).LineMarkerOptions.Kind

                End If

                If TypeOf (Series.View) Is SwiftPlotSeriesView Then
                    InitLineThick = CType(Series.View, SwiftPlotSeriesView).LineStyle.Thickness

                    initLineStyle = CType(Series.View, SwiftPlotSeriesView).LineStyle.DashStyle

                    initLineColor = CType(Series.View, SwiftPlotSeriesView).Color

                    ' Swift plot views have no marker options here, so the marker controls are
                    ' hidden.
                    cmbShapeStyle.Visible = False
                    chkShowMarker.Visible = False
                    btnShapeColor.Visible = False

                End If
            End If

            If Series Is Nothing Then 'occurs for polar series which do not have control ability
            Else

                'check over next line on error mode because doesn't work with some series!!
                tbLineThick.ColorBarInner = btnLineColor.BackColor
                tbLineThick.ColorBarOuter = btnLineColor.BackColor
                tbLineThick.ColorElapsedInner = btnLineColor.BackColor
                tbLineThick.ColorElapsedOuter = btnLineColor.BackColor

                txtLegendText.Text = Series.LegendText
                chkShowSeries.Checked = Series.CheckedInLegend


                If TypeOf Series.View Is LineSeriesView Then


                    lblLineThick.Text = CType(Series.View, LineSeriesView).LineStyle.Thickness
                    'bug - set thick before color otherwise it gets reset!!!
                    tbLineThick.Value = CType(Series.View, LineSeriesView).LineStyle.Thickness
                    cmbLineStyle.AFTListSetSelectedItem(CInt(CType(Series.View, LineSeriesView).LineStyle.DashStyle), True)

                    ' Setting the button colour fires btnLineColor_BackColorChanged, which
                    ' recolours the trackbar to match the series colour.
                    btnLineColor.BackColor = CType(Series.View, LineSeriesView).Color
                    btnShapeColor.BackColor = CType(Series.View, LineSeriesView).LineMarkerOptions.Color
                    chkShowMarker.Checked = IIf(CType(Series.View, LineSeriesView).MarkerVisibility = DefaultBoolean.True, True, False)
                    'bug - showing marker has the side effect of changing the marker color to light???!
                    cmbShapeStyle.AFTListSetSelectedItem(CInt(CType(Series.View, LineSeriesView).LineMarkerOptions.Kind), True)

                End If


                If TypeOf Series.View Is SwiftPlotSeriesView Then

                    lblLineThick.Text = CType(Series.View, SwiftPlotSeriesView).LineStyle.Thickness
                    'bug - set thick before color otherwise it gets reset!!!
                    tbLineThick.Value = CType(Series.View, SwiftPlotSeriesView).LineStyle.Thickness
                    cmbLineStyle.AFTListSetSelectedItem(CInt(CType(Series.View, SwiftPlotSeriesView).LineStyle.DashStyle), True)

                    btnLineColor.BackColor = CType(Series.View, SwiftPlotSeriesView).Color
                    cmbShapeStyle.Visible = False
                    chkShowMarker.Visible = False
                    btnShapeColor.Visible = False

                End If
            End If


        Catch ex As Exception

        End Try
        ' Any exception raised while filling is absorbed by the catch above, so Loaded is still
        ' restored here and later user edits reach the series.
        Loaded = True
    End Sub

    Private Sub cmdColorShape_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShapeColor.Click
        ' Uses the shared colour dialog, opened in full mode and seeded with the current colour.
        ' Nothing changes if the user cancels.
        With FORMMDI.CMDialogColor
            .Color = btnShapeColor.BackColor
            .FullOpen = True
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                btnShapeColor.BackColor = .Color

                SetSeriesFromControls()
                RaiseEvent PropertyChanged(btnShapeColor)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Keeps all four trackbar colours equal to the line colour whenever the button colour is set,
    ''' whether by code or by the user.
    ''' </summary>
    Private Sub btnLineColor_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLineColor.BackColorChanged
        tbLineThick.ColorBarInner = btnLineColor.BackColor
        tbLineThick.ColorBarOuter = btnLineColor.BackColor
        tbLineThick.ColorElapsedInner = btnLineColor.BackColor
        tbLineThick.ColorElapsedOuter = btnLineColor.BackColor
    End Sub

    ''' <summary>
    ''' Choosing a line colour also sets the marker colour to the same value. The series is updated
    ''' and PropertyChanged raised only when the dialog returns OK, and neither colour handler
    ''' checks Loaded.
    ''' </summary>
    Private Sub cmdColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLineColor.Click
        'Show dialog box
        With FORMMDI.CMDialogColor
            .Color = btnLineColor.BackColor
            .FullOpen = True
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                btnShapeColor.BackColor = .Color
                btnLineColor.BackColor = .Color 'triggers color bar of trackbar as well
                tbLineThick.ColorBarInner = btnLineColor.BackColor
                tbLineThick.ColorBarOuter = btnLineColor.BackColor
                tbLineThick.ColorElapsedInner = btnLineColor.BackColor
                tbLineThick.ColorElapsedOuter = btnLineColor.BackColor

                SetSeriesFromControls()
                RaiseEvent PropertyChanged(btnLineColor)
            End If
        End With
    End Sub


    ''' <summary>
    ''' The series is written before the label shows the new thickness, and both are skipped while
    ''' Loaded is False.
    ''' </summary>
    Private Sub tblinethick_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbLineThick.ValueChanged
        If Loaded = False Then Exit Sub
        SetSeriesFromControls()
        lblLineThick.Text = tbLineThick.Value
        RaiseEvent PropertyChanged(tbLineThick)
    End Sub

    ''' <summary>
    ''' The remaining handlers follow one pattern: ignore the change while Loaded is False,
    ''' otherwise write all controls to the series and report the changed control.
    ''' </summary>
    Private Sub cmbShapeStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbShapeStyle.SelectedIndexChanged
        If Loaded = False Then Exit Sub
        SetSeriesFromControls()
        RaiseEvent PropertyChanged(cmbShapeStyle)
    End Sub

    Private Sub txtLegendText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLegendText.TextChanged
        If Loaded = False Then Exit Sub
        SetSeriesFromControls()
        RaiseEvent PropertyChanged(txtLegendText)
    End Sub

    Private Sub chkShowMarker_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowMarker.CheckedChanged
        If Loaded = False Then Exit Sub
        SetSeriesFromControls()
        RaiseEvent PropertyChanged(chkShowMarker)
    End Sub


    Private Sub chkShowSeries_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowSeries.CheckedChanged
        If Loaded = False Then Exit Sub
        SetSeriesFromControls()
        RaiseEvent PropertyChanged(chkShowSeries)
    End Sub

    Private Sub cmbLineStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLineStyle.SelectedIndexChanged
        If Loaded = False Then Exit Sub
        SetSeriesFromControls()
        RaiseEvent PropertyChanged(cmbLineStyle)
    End Sub


End Class
