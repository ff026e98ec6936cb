' Plots one column of a grid against another as an XY line chart in a modal dialog, with buttons
' to copy the chart image or its data, print it, open the chart's property editor and close.
' Callers use ShowGridData, which reads the chosen rows into single-precision arrays, builds the
' axis labels, replaces the chart's series with one line and then shows the form modally. Load
' sets fonts, button images and chart colours beforehand, and Resize keeps the chart filling the
' client area above a minimum form size.
Imports C1.Win.C1Chart
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class QuickGraphForm
#Region "Declarations"
#End Region

#Region "General Form Events"

    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        Me.Close()
    End Sub

    Private Sub BTN_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Copy.Click
        ' Errors are swallowed only when EXE_Mode is true; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next
        CopyGraph(GRA_Curve)
    End Sub

    Private Sub BTN_CopyData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CopyData.Click
        If EXE_Mode Then On Error Resume Next
        CopyGraphData(GRA_Curve, Nothing)
    End Sub

    Private Sub BTN_Print_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Print.Click
        PrinterMod.PrintGeneralGraph((GRA_Curve), PrinterMod.ExportEnum.none)
    End Sub

    Private Sub QuickGraphForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        If EXE_Mode Then On Error Resume Next
        With BTN_Close
            ' Focus is moved only when the button can take it, so the dialog opens with Close as
            ' the active control.
            If .Enabled = True And .Visible = True Then .Focus()
        End With
    End Sub

    Private Sub QuickGraphForm_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If EXE_Mode Then On Error Resume Next
        Call SetFonts(Me)
        Call SetFormStyles(Me, 0)

        Dim TempImage As New ImageList
        If TempImage.Images.Count = 0 Then
            ' The images are added in a fixed order, and the index-based assignments below depend
            ' on it (0 custom graph, 1 copy data, 2 copy, 3 print, 4 close).
            TempImage.Images.Add(My.Resources.renvevia16_chart_line_edit)
            TempImage.Images.Add(My.Resources.renvevia16_database_copy)
            TempImage.Images.Add(My.Resources.renvevia16_Copy)
            TempImage.Images.Add(My.Resources.renvevia16_Print)
            TempImage.Images.Add(My.Resources.ti_tb_P_Delete)
        End If
        Me.BTN_CustomGraph.Image = TempImage.Images.Item(0)
        Me.BTN_CopyData.Image = TempImage.Images.Item(1)
        Me.BTN_Copy.Image = TempImage.Images.Item(2)
        Me.BTN_Print.Image = TempImage.Images.Item(3)
        Me.BTN_Close.Image = TempImage.Images.Item(4)

        With GRA_Curve
            ' Colours come from the main graph form's chart so the quick graph matches it.
            .ForeColor = FORMGraph.GRA_Data.ForeColor
            .BackColor = FORMGraph.GRA_Data.BackColor
            .ChartGroups.Group0.ChartType = Chart2DTypeEnum.XYPlot
        End With

        Me.Icon = FORMMDI.Icon
    End Sub

    Private Sub QuickGraphForm_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Const OrigFormWidth As Single = 537
        Const OrigFormHeight As Single = 333
        Dim GraphWidth As Single
        Dim GraphHeight As Single

        With Me
            ' Clamps the form to its minimum size before the chart size is derived, so the
            ' computed chart width and height cannot shrink below what that size gives.
            If .Width < OrigFormWidth Then .Width = OrigFormWidth
            If .Height < OrigFormHeight Then .Height = OrigFormHeight

            ' This keeps a 13-pixel margin. With a client width of 522 and Left of 8, the width is
            ' 522 - 8 - 13 = 501.
            GraphWidth = .ClientRectangle.Width - GRA_Curve.Left - 13
            GraphHeight = .ClientRectangle.Height - GRA_Curve.Top - 13
        End With

        With GRA_Curve
            .Width = GraphWidth
            .Height = GraphHeight
        End With
    End Sub
#End Region

#Region "Miscellaneous"

    Public Sub ShowGridData(ByRef LocalGrid As C1FlexGridClassic, ByRef RowStart As Integer, ByRef RowEnd As Integer, ByRef ColumnX As Integer, ByRef ColumnY As Integer, ByRef ObjectText As String, ByVal UseTimeBasedX As Boolean)
        Dim Count As Integer
        Dim J As Integer
        Dim TempUnits As String
        Dim Xarray() As Single
        Dim XLabelString As String
        Dim YLabelString As String
        Dim Yarray() As Single

        ' A reversed range leaves without showing the form. Otherwise ReDim takes an upper bound,
        ' so RowStart 3 and RowEnd 7 give ReDim(4), five elements indexed 0 to 4, filled as Count
        ' runs 1 to 5.
        If RowStart > RowEnd Then Exit Sub
        ReDim Xarray(RowEnd - RowStart)
        ReDim Yarray(RowEnd - RowStart)

        Me.Text = "Quick Graph"
        With LocalGrid
            Count = 0
            ' Picks the time units once for the X values and the axis label. With a nonzero format
            ' index and differing units, a span of 0 to 1.5 with TimeStep 10 passes both tests and
            ' uses TimeStepUnits, while a span of 0 to 5 uses TimeUnits.
            If UseTimeBasedX Then
                If COMPDATA.OutputData.TimeFormatIndex = 0 Then
                    TempUnits = COMPDATA.OutputData.TimeFormat
                Else
                    If COMPDATA.TransientControl.TimeStepUnits = COMPDATA.TransientControl.TimeUnits Then
                        TempUnits = COMPDATA.TransientControl.TimeStepUnits
                    Else
                        If COMPDATA.TransientControl.StopTime - COMPDATA.TransientControl.StartTime <= 2 And COMPDATA.TransientControl.TimeStep < 100 Then
                            TempUnits = COMPDATA.TransientControl.TimeStepUnits
                        Else
                            TempUnits = COMPDATA.TransientControl.TimeUnits
                        End If
                    End If
                End If
            End If
            For J = RowStart To RowEnd
                Dim LocalX As Single
                Count = Count + 1
                Dim TempString As String
                ' The end parenthetical text of the ColumnX cell is used only in the time-based
                ' branches; the non-time branch reads column 1 instead.
                TempString = GetEndParentheticalString(LocalGrid.TextMatrix(J, ColumnX))

                If UseTimeBasedX Then
                    If COMPDATA.OutputData.TimeFormatIndex = 0 Then
                        LocalX = CSingle(TempString, False, False)
                    Else
                        ' With a nonzero format index, the cell text is converted through that
                        ' format into the units chosen above.
                        LocalX = OUTPUT.ConvertTimeFormat(COMPDATA.OutputData.TimeFormatIndex, TempString, TempUnits)
                    End If
                Else
                    LocalX = CSingle(LocalGrid.TextMatrix(J, 1), False, False)
                End If
                Xarray(Count - 1) = LocalX
                Yarray(Count - 1) = CSingle(LocalGrid.TextMatrix(J, ColumnY), False, False)
            Next J
            If UseTimeBasedX Then
                ' TempUnits is assigned only when UseTimeBasedX is true, which is also the only
                ' case that reads it here.
                XLabelString = "Time " & AddParen(TempUnits, False)
            Else
                XLabelString = .TextMatrix(0, 1)
                XLabelString = RemoveFluidComma(XLabelString, "", True)
                XLabelString = Non_vbCrLf_String(XLabelString)
            End If
            ' Axis labels come from the grid's header row 0, while the data rows come from the
            ' range passed in.
            YLabelString = .TextMatrix(0, ColumnY)
            YLabelString = RemoveFluidComma(YLabelString, "", True)
            YLabelString = Non_vbCrLf_String(YLabelString)

            With GRA_Curve
                .ChartGroups.Group0.ChartType = Chart2DTypeEnum.XYPlot
                .ChartArea.AxisX.Text = XLabelString
                .ChartArea.AxisY.Text = YLabelString
                ' With empty ObjectText there is no chart header, and the window title stays
                ' "Quick Graph".
                If Len(ObjectText) > 0 Then
                    .Header.Text = ObjectText
                    Me.Text = Me.Text & " -- " & ObjectText
                End If

                Dim CurrentSeries As New ChartDataSeries
                With CurrentSeries
                    .LineStyle.Thickness = 2
                    .FitType = FitTypeEnum.Line
                    .X.CopyDataIn(Xarray)
                    .Y.CopyDataIn(Yarray)
                    .SymbolStyle.Shape = SymbolShapeEnum.None
                End With


                'Add the series to the chartgroups seriesList 
                .ChartGroups.Group0.ChartData.SeriesList.Clear()
                ' Because the list is cleared first, the group holds only this series, so reusing
                ' the form instance does not stack earlier curves.
                .ChartGroups.Group0.ChartData.SeriesList.Add(CurrentSeries)
                ' Lets both axis maxima be recomputed from the newly loaded data.
                .ChartArea.AxisX.AutoMax = True
                .ChartArea.AxisY.AutoMax = True
            End With
        End With

        ' Blocks until the user closes the dialog, so the caller resumes only after the graph is
        ' dismissed.
        Me.ShowDialog()
    End Sub
    Public Sub ShowGridStationData(ByRef LocalGrid As C1FlexGridClassic, ByRef RowStart As Integer, ByRef RowEnd As Integer, ByRef ColumnX As Integer, ByRef ColumnY As Integer, ByRef ObjectText As String)
    End Sub

    Private Sub BTN_CustomGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CustomGraph.Click
        ' Opens the chart's own run-time properties dialog, so the user can restyle the plot
        ' before copying or printing it.
        GRA_Curve.ShowProperties()
    End Sub

#End Region

End Class
