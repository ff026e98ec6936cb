' Draws and refreshes the curve-fit charts of the configuration form, and handles the grid and
' combo-box events that feed them. UpdateGraph walks the chart definitions and picks the chart
' control and max-X text box for each one by its chart order. It then clears and redraws each
' fitted or interpolated curve, labels the axes, overlays raw grid points and shows or hides the
' matching tab page. The X range is kept in the form-level fields mvarMaxGraphX and mvarMinGraphX,
' and max X is recomputed only when it lies outside the range above 0 up to 1E+20, so one curve's
' value can carry over to later curves and charts. Constants-grid edits are written into
' ColCurveFitConstants by ValidateEdit and then redrawn by AfterEdit, while combo-box edits move
' the pump configuration status between its states.
#Region "************ Option Declarations  ************ "
Option Explicit On
#End Region 

Imports System.Math

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations - Public Variables "
#End Region

#Region " Variable Declarations - Private Variables "
#End Region

#Region " Controls "
#End Region

    ''' <summary>
    ''' Redraws the charts described by DataChartDefinition. The default of -1 redraws every chart
    ''' from 0 to NumDataCharts - 1; any other value redraws only that one definition index, as
    ''' GRD_Constants_AfterEdit does with 0. A chart whose Y columns all lack data is marked as
    ''' having no data, and its tab is hidden.
    ''' </summary>
    Private Sub UpdateGraph(Optional ByRef DataType As Integer = -1)
        Dim ChartIndex As Integer
        Dim NumRows, ii, k As Integer
        Dim PointsRow() As Single, PointsCol() As Single
        Dim OnRightSide As Boolean

        Dim NumGoodCurves As Integer

        Dim CurveIndex, RowIndex As Integer
        Dim NumRowsWithData As Integer
        Dim GRA_Curve As C1.Win.C1Chart.C1Chart
        Dim TXT_MaxX As TextBox
        Dim typezz As Integer
        Dim BypassMaxGraphX As Boolean

        Dim LoopStartIndex, LoopEndIndex As Integer
        ' Builds the loop range: -1 gives the range 0 to NumDataCharts - 1, and any other value
        ' gives a range of one, so DataType must be a valid index into DataChartDefinition.
        If DataType = -1 Then
            LoopStartIndex = 0
            LoopEndIndex = NumDataCharts - 1
        Else
            LoopStartIndex = DataType
            LoopEndIndex = DataType
        End If
        For ChartIndex = LoopStartIndex To LoopEndIndex

            With DataChartDefinition(ChartIndex)

                ' Reset for each chart, because the count decides below whether the chart is drawn
                ' at all and whether its legend is hidden.
                NumGoodCurves = 0

                'Find out how many Y Data columns are assigned to the Data Object and
                '  set the flag OnRightSide if any column is not assigned to the right side
                OnRightSide = False
                ' Counts only the Y columns for which DataExistsForColumn reports data. For
                ' example, with three Y columns where only columns 1 and 3 have data,
                ' NumGoodCurves ends at 2.
                For ii = 1 To .NumYCols
                    If DataExistsForColumn(.YCol(ii), 0) Then
                        NumGoodCurves = NumGoodCurves + 1
                        If Not .YOnRight(ii) Then
                            OnRightSide = True
                        End If
                    End If
                Next ii

                'If data exist for any of the X-Y combinations then ...
                If NumGoodCurves > 0 Then
                    'Set the Object information variables to those of the chart and the chart data textbox
                    Select Case .ChartOrder
                        ' ChartOrder selects which of the six chart controls and their max-X text
                        ' boxes this definition draws into; any order outside 0 to 5 falls back to
                        ' chart 0.
                        Case 0
                            GRA_Curve = GRA_Curve_0
                            TXT_MaxX = TXT_MaxX_0
                        Case 1
                            GRA_Curve = GRA_Curve_1
                            TXT_MaxX = TXT_MaxX_1
                        Case 2
                            GRA_Curve = GRA_Curve_2
                            TXT_MaxX = TXT_MaxX_2
                        Case 3
                            GRA_Curve = GRA_Curve_3
                            TXT_MaxX = TXT_MaxX_3
                        Case 4
                            GRA_Curve = GRA_Curve_4
                            TXT_MaxX = TXT_MaxX_4
                        Case 5
                            GRA_Curve = GRA_Curve_5
                            TXT_MaxX = TXT_MaxX_5
                        Case Else
                            GRA_Curve = GRA_Curve_0
                            TXT_MaxX = TXT_MaxX_0
                    End Select
                    'Clear the data from the chart
                    GRA_Curve.ChartGroups.Group0.ChartData.SeriesList.Clear()
                    ' Both chart groups are emptied and set to XY plots before any curve is added,
                    ' so a redraw never stacks new series on top of old ones.
                    GRA_Curve.ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
                    GRA_Curve.ChartGroups.Group1.ChartData.SeriesList.Clear()
                    GRA_Curve.ChartGroups.Group1.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
                    'Add all the curves to the graph
                    For ii = 1 To .NumYCols
                        ' The X column is the same for every curve of a chart; only the Y column
                        ' changes with ii.
                        CurveIndex = .XCol
                        RowIndex = .YCol(ii)
                        If DataExistsForColumn(RowIndex, 0) Then

                            With ColCurveFitConstants(RowIndex)
                                ' Max X is recomputed from this curve's constants only when the
                                ' stored value is not positive or exceeds 1E+20. Otherwise the
                                ' value already set, possibly by an earlier curve or chart, is
                                ' kept and the text box is left alone.
                                If mvarMaxGraphX <= 0 Or mvarMaxGraphX > 1.0E+20 Then
                                    mvarMaxGraphX = GetMaxXAxisValue(.ConstVal, _
                                                              .NumConstants, False)
                                    TXT_MaxX.Text = CStr(mvarMaxGraphX)
                                End If
                                ' Min X, unlike max X, is recomputed for every curve, so the last
                                ' curve drawn decides the lower X limit passed to the draw calls.
                                mvarMinGraphX = GetMinXAxisValue(.ConstVal, .NumConstants)
                                ' One more than the preferred maximum number of table points; it
                                ' is passed to DrawCurveOnGraph as the number of rows.
                                NumRows = COMPDATA.GeneralPref.MaxDataPointsInTables + 1
                            End With

                            With ColCurveFitConstants(RowIndex)
                                ' A curve goes to the right-hand Y axis only when it is flagged
                                ' YOnRight and the chart has more than one Y column; a
                                ' single-column chart always uses the left axis.
                                If DataChartDefinition(ChartIndex).YOnRight(ii) And DataChartDefinition(ChartIndex).NumYCols > 1 Then
                                    Select Case .CurveFitType
                                        Case curvefittypeEnums.curvefittypePolynomialFluid, curvefittypeEnums.curvefittypePolynomial
                                            ' The fit type is copied into an Integer for the
                                            ' DrawCurveOnGraph call, and whatever that variable
                                            ' holds afterwards is written back into .CurveFitType.
                                            typezz = CInt(.CurveFitType)
                                            DrawCurveOnGraph(GRA_Curve, typezz, .NumConstants, .ConstVal, mvarMaxGraphX, mvarMinGraphX, NumRows, DataChartDefinition(ChartIndex).YOnRight(ii), 0, GetColDataTypeStringForCol(RowIndex, False))
                                            .CurveFitType = CType(typezz, curvefittypeEnums)
                                        ' On the right axis only the polynomial and
                                        ' XY-interpolation fit types are drawn; other types still
                                        ' set the Y2 label and run the colouring step.
                                        Case curvefittypeEnums.curvefittypeXYInterpolation
                                            DrawXYDataOnGraph(GRA_Curve, RawDataObj, ColYRawDataIndex(RowIndex), True, 1, 1, GetColDataTypeStringForCol(RowIndex, False))
                                    End Select

                                    ' The right axis title is the column's data-type text, with
                                    ' the units in parentheses when UnitsExist says the column has
                                    ' units, for example "Name (units)".
                                    If UnitsExist(ColUnits(RowIndex)) Then
                                        GRA_Curve.ChartArea.AxisY2.Text = GetColDataTypeStringForCol(RowIndex, False) & " (" & ColUnits(RowIndex) & ")"
                                    Else
                                        GRA_Curve.ChartArea.AxisY2.Text = GetColDataTypeStringForCol(RowIndex, False)
                                    End If
                                    ' The right axis takes the left axis text colour, so both axes
                                    ' look the same.
                                    GRA_Curve.ChartArea.AxisY2.ForeColor = GRA_Curve.ChartArea.AxisY.ForeColor
                                    ' Colours the most recent series in Group1 by the curve's
                                    ' position: 1 blue, 2 red, 3 green, and black for the fourth
                                    ' and later curves. The check on k skips colouring when that
                                    ' group holds no series.
                                    k = GRA_Curve.ChartGroups.Group1.ChartData.SeriesList.Count
                                    If k > 0 Then
                                        Select Case ii
                                            Case 1
                                                GRA_Curve.ChartGroups.Group1.ChartData(k - 1).LineStyle.Color = System.Drawing.Color.Blue
                                            Case 2
                                                GRA_Curve.ChartGroups.Group1.ChartData(k - 1).LineStyle.Color = System.Drawing.Color.Red
                                            Case 3
                                                GRA_Curve.ChartGroups.Group1.ChartData(k - 1).LineStyle.Color = System.Drawing.Color.Green
                                            Case Else
                                                GRA_Curve.ChartGroups.Group1.ChartData(k - 1).LineStyle.Color = System.Drawing.Color.Black
                                        End Select
                                    End If
                                Else
                                    Select Case .CurveFitType
                                        Case curvefittypeEnums.curvefittypePolynomialFluid, curvefittypeEnums.curvefittypePolynomial
                                            ' Density and enthalpy table columns call
                                            ' GetColDataTypeStringForCol with True; every other
                                            ' column type calls it with False.
                                            Select Case ColDataType(RowIndex)
                                                Case colDataTypeEnum.colDataTypeDensityTable, colDataTypeEnum.colDataTypeEnthalpyTable
                                                    typezz = CInt(.CurveFitType)
                                                    DrawCurveOnGraph(GRA_Curve, typezz, .NumConstants, .ConstVal, mvarMaxGraphX, mvarMinGraphX, NumRows, False, 0, GetColDataTypeStringForCol(RowIndex, True))
                                                    .CurveFitType = CType(typezz, curvefittypeEnums)
                                                Case Else
                                                    typezz = CInt(.CurveFitType)
                                                    DrawCurveOnGraph(GRA_Curve, typezz, .NumConstants, .ConstVal, mvarMaxGraphX, mvarMinGraphX, NumRows, False, 0, GetColDataTypeStringForCol(RowIndex, False))
                                                    .CurveFitType = CType(typezz, curvefittypeEnums)
                                            End Select

                                        Case curvefittypeEnums.curvefittypeXYInterpolation
                                            Select Case ColDataType(RowIndex)
                                                Case colDataTypeEnum.colDataTypeDensityTable, colDataTypeEnum.colDataTypeEnthalpyTable
                                                    DrawXYDataOnGraph(GRA_Curve, RawDataObj, ColYRawDataIndex(RowIndex), False, 1, 1, GetColDataTypeStringForCol(RowIndex, True))
                                                Case Else
                                                    DrawXYDataOnGraph(GRA_Curve, RawDataObj, ColYRawDataIndex(RowIndex), False, 1, 1, GetColDataTypeStringForCol(RowIndex, False))
                                            End Select
                                        ' VariableK fits are drawn only on the left axis; the
                                        ' right-axis branch above has no case for them.
                                        Case curvefittypeEnums.curvefittypeVariableK
                                            typezz = CInt(.CurveFitType)
                                            DrawCurveOnGraph(GRA_Curve, typezz, .NumConstants, .ConstVal, mvarMaxGraphX, mvarMinGraphX, NumRows, False, 0, GetColDataTypeStringForCol(RowIndex, False))
                                            .CurveFitType = CType(typezz, curvefittypeEnums)
                                    End Select

                                    ' Axis titles are written only when this Y column is flagged
                                    ' to show its axis text or the chart has a single Y column.
                                    ' With several flagged columns, the last one drawn sets the
                                    ' titles.
                                    If DataChartDefinition(ChartIndex).ShowYAxisText(ii) Or DataChartDefinition(ChartIndex).NumYCols = 1 Then
                                        ' The X title uses CurveIndex, which holds the chart's X
                                        ' column, and the Y title uses this curve's Y column.
                                        If UnitsExist(ColUnits(CurveIndex)) Then
                                            GRA_Curve.ChartArea.AxisX.Text = GetColDataTypeStringForCol(CurveIndex, False) & " (" & ColUnits(CurveIndex) & ")"
                                        Else
                                            GRA_Curve.ChartArea.AxisX.Text = GetColDataTypeStringForCol(CurveIndex, False)
                                        End If
                                        If UnitsExist(ColUnits(RowIndex)) Then
                                            GRA_Curve.ChartArea.AxisY.Text = GetColDataTypeStringForCol(RowIndex, False) & " (" & ColUnits(RowIndex) & ")"
                                        Else
                                            GRA_Curve.ChartArea.AxisY.Text = GetColDataTypeStringForCol(RowIndex, False)
                                        End If
                                    End If
                                    ' Same colour rule as the right-axis branch, applied to the
                                    ' last series in Group0.
                                    k = GRA_Curve.ChartGroups.Group0.ChartData.SeriesList.Count
                                    If k > 0 Then
                                        Select Case ii
                                            Case 1
                                                GRA_Curve.ChartGroups.Group0.ChartData(k - 1).LineStyle.Color = System.Drawing.Color.Blue
                                            Case 2
                                                GRA_Curve.ChartGroups.Group0.ChartData(k - 1).LineStyle.Color = System.Drawing.Color.Red
                                            Case 3
                                                GRA_Curve.ChartGroups.Group0.ChartData(k - 1).LineStyle.Color = System.Drawing.Color.Green
                                            Case Else
                                                GRA_Curve.ChartGroups.Group0.ChartData(k - 1).LineStyle.Color = System.Drawing.Color.Black
                                        End Select
                                    End If
                                End If
                            End With

                            ' Raw grid points are overlaid in two cases: a single-Y-column chart
                            ' whose fit is not XY interpolation, or a fluid-properties form
                            ' drawing an enthalpy or density table column. In both cases points
                            ' are drawn only when LoadDataFromGrid reports at least one row.
                            If .NumYCols = 1 And ColCurveFitConstants(RowIndex).CurveFitType <> curvefittypeEnums.curvefittypeXYInterpolation Then
                                LoadDataFromGrid(CurveIndex, RowIndex, NumRowsWithData, PointsCol, PointsRow, False)
                                If NumRowsWithData > 0 Then
                                    OverlayDataPointsOnGraph(GRA_Curve, NumRowsWithData, PointsCol, PointsRow, False)
                                End If
                            ElseIf mvarFormUsageType = formusageEnum.formusageFluidProperties And (ColDataType(RowIndex) = colDataTypeEnum.colDataTypeEnthalpyTable Or ColDataType(RowIndex) = colDataTypeEnum.colDataTypeDensityTable) Then
                                LoadDataFromGrid(CurveIndex, RowIndex, NumRowsWithData, PointsCol, PointsRow, False)
                                If NumRowsWithData > 0 Then
                                    OverlayDataPointsOnGraph(GRA_Curve, NumRowsWithData, PointsCol, PointsRow, False)
                                End If
                            End If

                            ' With only one curve holding data, the legend is hidden.
                            If NumGoodCurves = 1 Then
                                GRA_Curve.Legend.Visible = False
                            End If
                            ' The header is shown at font size 14 only when the definition has a
                            ' non-empty title; an empty title leaves the header as it was.
                            If .Title.Length > 0 Then
                                GRA_Curve.Header.Text = .Title
                                GRA_Curve.Header.Style.Font = New Font(GRA_Curve.Header.Style.Font.FontFamily.Name, 14)
                                GRA_Curve.Header.Visible = True
                            End If
                            ' Set inside the loop, so one Y column with data is enough to mark the
                            ' chart as having data.
                            .DoesChartHaveData = True
                        End If
                    Next ii
                    ' Drops only this local reference; the chart control itself stays on the form.
                    GRA_Curve = Nothing
                Else
                    .DoesChartHaveData = False
                End If

                If .DoesChartHaveData Then
                    ' Chart tab pages start at index 3, so a chart with ChartOrder 2 uses tab page
                    ' 5. The tab is made visible and given its caption only when the chart has
                    ' data.
                    TAB_Data.TabPages.Item(3 + .ChartOrder).TabVisible = True
                    TAB_Data.TabPages.Item(3 + .ChartOrder).Text = .TabCaption
                Else
                    TAB_Data.TabPages.Item(3 + .ChartOrder).TabVisible = False
                End If
            End With
        Next ChartIndex

        Select Case mvarFormUsageType
            ' For pump forms, chart 0 is hidden when the head-pressure chart has data, unless the
            ' efficiency/power chart also has data.
            Case formusageEnum.formusagePump
                BypassMaxGraphX = False
                If DataChartDefinition(GetGraphIndexForType(colDataTypeEnum.colDataTypeEffPower)).DoesChartHaveData Then
                    BypassMaxGraphX = True
                End If
                If Not BypassMaxGraphX Then
                    If DataChartDefinition(GetGraphIndexForType(colDataTypeEnum.colDataTypeHeadPressure)).DoesChartHaveData Then
                        DataChartDefinition(0).DoesChartHaveData = False
                        TAB_Data.TabPages.Item(3).TabVisible = False
                    End If
                End If

                ' Charts 0 and 1 are pinned to a Y minimum of 0 when the automatic minimum came
                ' out above zero. For example, an automatic minimum of 20 becomes 0, and AutoMin
                ' is switched off so a later autoscale does not raise it again.
                If GRA_Curve_0.ChartArea.AxisY.Min > 0 Then
                    GRA_Curve_0.ChartArea.AxisY.AutoMin = False
                    GRA_Curve_0.ChartArea.AxisY.Min = 0
                End If

                If GRA_Curve_1.ChartArea.AxisY.Min > 0 Then
                    GRA_Curve_1.ChartArea.AxisY.AutoMin = False
                    GRA_Curve_1.ChartArea.AxisY.Min = 0
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Prints one chart. It strips the chart's borders and sets a window-colour background, takes a
    ''' PNG snapshot, places it on a new diagram and prints it, then restores the saved border
    ''' styles and back colour.
    ''' </summary>
    Private Sub BTN_PrintGraph_Click(ByVal gra As C1.Win.C1Chart.C1Chart)
        Dim diag As AFTDiagram
        Dim FORM_Printer As PrinterForm
        Dim goImage1 As Northwoods.Go.GoImage
        FORM_Printer = New PrinterForm
        diag = New AFTDiagram()
        goImage1 = New Northwoods.Go.GoImage

        ' The outer and chart-area border styles and the back colour are saved first, so the
        ' on-screen chart can be put back after the print.
        Dim gg = gra.Style.Border.BorderStyle
        Dim hh = gra.ChartArea.Style.Border.BorderStyle
        Dim SavedBackColor As System.Drawing.Color
        SavedBackColor = gra.BackColor
        gra.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
        gra.ChartArea.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
        gra.BackColor = System.Drawing.SystemColors.Window

        ' The snapshot is taken after the style changes, so the printed image has no borders and
        ' uses the window background colour.
        goImage1.Image = gra.GetImage(System.Drawing.Imaging.ImageFormat.Png)
        goImage1.Top = 10
        goImage1.Left = 10

        diag.Document.Add(goImage1)
        diag.Margin = CType(New System.Windows.Forms.Padding(10), System.Windows.Forms.Padding)

        ' Page settings come from what Clone returns for entry 4 of PrintPageConfigs, and ExportAs
        ' is set to JPG on that returned object rather than directly on the array entry.
        diag.RENVEVIAPageConfiguration = (PrintPageConfigs(4).Clone)
        diag.RENVEVIAPageConfiguration.ExportAs = ExportEnum.jpg
        diag.Print()

        gra.Style.Border.BorderStyle = gg
        gra.ChartArea.Style.Border.BorderStyle = hh
        gra.BackColor = SavedBackColor

    End Sub
    ''' <summary>
    ''' Builds the equation text for the fit from the data types of columns 1 (the X symbol) and 2
    ''' (the Y symbol). For example, a flow X with FlowType 0 and a head/pressure Y with
    ''' PressureType 1 gives "dP = a + bQ + cQ^2 + dQ^3 + eQ^4".
    ''' </summary>
    Public Function EquationString() As String
        Dim TmpStr0 As String
        Dim TmpStr1, TmpStr2 As String
        ' FlowType 0 to 3 gives Q, m', V or Re, and PressureType 0 or 1 gives dH or dP. A value
        ' that matches no case leaves the symbol as Nothing, which VB string concatenation treats
        ' as an empty string.
        Select Case ColDataType(1)
            Case colDataTypeEnum.colDataTypeVolMassFlow
                Select Case FlowType
                    Case 0 : TmpStr1 = "Q"
                    Case 1 : TmpStr1 = "m'"
                    Case 2 : TmpStr1 = "V"
                    Case 3 : TmpStr1 = "Re"
                End Select
            Case colDataTypeEnum.colDataTypeHeadPressure
                Select Case PressureType
                    Case 0 : TmpStr1 = "dH"
                    Case 1 : TmpStr1 = "dP"
                End Select
        End Select
        Select Case ColDataType(2)
            Case colDataTypeEnum.colDataTypeHeadPressure
                Select Case PressureType
                    Case 0 : TmpStr0 = "dH"
                    Case 1 : TmpStr0 = "dP"
                End Select
            Case colDataTypeEnum.colDataTypeKVariable
                TmpStr0 = "K"
            Case colDataTypeEnum.colDataTypeCvVariable
                TmpStr0 = "Cv"
            Case colDataTypeEnum.colDataTypeKvVariable
                TmpStr0 = "Kv"

            Case colDataTypeEnum.colDataTypeHeatRate
                TmpStr0 = "q"

        End Select
        ' A K column gets the form a + bX + cX^2 + dX^e; every other Y symbol gets a fourth-order
        ' polynomial.
        If TmpStr0 = "K" Then
            TmpStr2 = TmpStr0 & " = a + b" & TmpStr1 & " + c" & TmpStr1 & "^2 + d" & TmpStr1 & "^e"
        Else
            TmpStr2 = TmpStr0 & " = a + b" & TmpStr1 & " + c" & TmpStr1 & "^2 + d" & TmpStr1 & "^3 + e" & TmpStr1 & "^4"
        End If

        EquationString = TmpStr2
    End Function
#Region "Event Code - "

#Region "Event Code - CMB_CurveOrder "
    ''' <summary>
    ''' A curve-order change marks the status as editing only from NONE, leaving any other status as
    ''' it was, and then refreshes the equation.
    ''' </summary>
    Private Sub CMB_CurveOrder_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_CurveOrder.SelectedIndexChanged
        If mvarPumpConfigDataStatus = ConfigStatus.statusNONE Then mvarPumpConfigDataStatus = ConfigStatus.statusEditing
        UpdateEqn()
    End Sub

#End Region

#Region "Event Code - CMB_ImpellerDia "
    Private Sub CMB_ImpellerDia_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_ImpellerDia.TextChanged
        ' Any change to impeller diameter moves NONE or Editing to Editing, and CurveDone or View
        ' to OtherData. Every other status is left unchanged. The units and RPM handlers below
        ' apply the same rule.
        Select Case PumpConfigDataStatus
            Case ConfigStatus.statusNONE, ConfigStatus.statusEditing
                PumpConfigDataStatus = ConfigStatus.statusEditing
            Case ConfigStatus.statusCurveDone
                PumpConfigDataStatus = ConfigStatus.statusOtherData
            Case ConfigStatus.statusView
                PumpConfigDataStatus = ConfigStatus.statusOtherData
            Case Else                                  'do nothing
        End Select
    End Sub
#End Region

#Region "Event Code - CMB_ImpellerDiaUnits "
    Private Sub CMB_ImpellerDiaUnits_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_ImpellerDiaUnits.SelectedIndexChanged
        Select Case PumpConfigDataStatus
            Case ConfigStatus.statusNONE, ConfigStatus.statusEditing
                PumpConfigDataStatus = ConfigStatus.statusEditing
            Case ConfigStatus.statusCurveDone
                PumpConfigDataStatus = ConfigStatus.statusOtherData
            Case ConfigStatus.statusView
                PumpConfigDataStatus = ConfigStatus.statusOtherData
            Case Else                                  'do nothing
        End Select
    End Sub
#End Region

#Region "Event Code - CMB_RPM "
    Private Sub CMB_RPM_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_RPM.TextChanged
        Select Case PumpConfigDataStatus
            Case ConfigStatus.statusNONE, ConfigStatus.statusEditing
                PumpConfigDataStatus = ConfigStatus.statusEditing
            Case ConfigStatus.statusCurveDone
                PumpConfigDataStatus = ConfigStatus.statusOtherData
            Case ConfigStatus.statusView
                PumpConfigDataStatus = ConfigStatus.statusOtherData
            Case Else                                  'do nothing
        End Select
    End Sub
#End Region


    ''' <summary>
    ''' Re-highlights the current configuration, passing False, each time the form is activated.
    ''' </summary>
    Private Sub CurveFitConfigurationForm_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated
        HighlightCurrentConfig(False)
    End Sub


    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
        ' Redraws only chart definition 0 after a constant is changed; ValidateEdit has already
        ' stored the new value.
        UpdateGraph(0)
    End Sub

    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
        ' Column 0 and any row whose RowData is not positive cannot be edited; only rows carrying
        ' an encoded constant position are editable.
        If eventArgs.Col < 1 Or GRD_Constants.RowData(eventArgs.Row) <= 0 Then eventArgs.Cancel = True
    End Sub

    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
        Dim TmpStr0 As String
        Dim TempVal, Row, Col As Integer
        With GRD_Constants
            ' An empty cell is stored as 0. Non-numeric text cancels the edit, so the cell and the
            ' constant keep their old values.
            If Len(.EditText) = 0 Then
                .EditText = "0"
            ElseIf Not IsNumeric(.EditText) Then
                TmpStr0 = "Only real numbers are allowed for loss factors."
                TmpStr0 = TmpStr0 & " Please select a loss factor."
                eventArgs.Cancel = True
                Exit Sub
            End If
            ' RowData encodes the fit row and constant index as row * 100 + index. For example,
            ' 203 gives 2.03, which rounds to Row 2 and leaves Col 3.
            TempVal = CType(.RowData(eventArgs.Row), Integer)
            Row = CInt(TempVal / 100)
            Col = TempVal - Row * 100
            ColCurveFitConstants(Row).ConstVal(Col) = CommonNumbers.CSingle(.EditText, False, False)
            ' After a successful constant edit the status becomes CurveDone, so a later diameter,
            ' units or RPM change moves it on to OtherData.
            PumpConfigDataStatus = ConfigStatus.statusCurveDone
            eventArgs.Cancel = False

        End With
    End Sub

    ''' <summary>
    ''' Decides whether a cell in the data grid can be edited and loads its combo list. Row 1 holds
    ''' the constant names and row 2 their units; rows past the frozen rows are plain data and are
    ''' left editable with no list.
    ''' </summary>
    Private Sub GRD_Data_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.BeforeEdit
        If EXE_Mode Then
            On Error Resume Next
        End If
        With GRD_Data
            eventArgs.Cancel = False
            'Flush the combo Box lists
            .ComboList = ""
            'Make sure the user isn't selecting an invalid cell
            If eventArgs.Col < 1 Then eventArgs.Cancel = True : GoTo EventExitSub
            If eventArgs.Row > .FrozenRows Then GoTo EventExitSub
            If eventArgs.Row = 1 Then 'Row = 1 is for the constant names
                Select Case mvarFormUsageType
                    ' For these form usages the name row is fixed. In other forms only K-variable
                    ' columns are fixed, and every other column gets its parameter list from
                    ' SetGridParameterComboBoxLists.
                    Case formusageEnum.formusageFluidProperties, formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageSpecialValve, formusageEnum.formusageSolidProperties, formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                        eventArgs.Cancel = True
                    Case Else
                        Select Case ColDataType(eventArgs.Col)
                            Case colDataTypeEnum.colDataTypeKVariable
                                eventArgs.Cancel = True
                            Case Else
                                SetGridParameterComboBoxLists(eventArgs.Col, eventArgs.Cancel)
                        End Select
                End Select
                If eventArgs.Cancel Then GoTo EventExitSub
            ElseIf eventArgs.Row = 2 Then 'Row = 2 is for the constant units
                Select Case mvarFormUsageType
                    Case formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageSolidProperties
                        'These are the exceptions to the general rule that the user can select any units
                        If ColPropertyObjIndex(eventArgs.Col) >= 0 Then
                            SetGridParameterUnitsComboBoxLists(eventArgs.Col, eventArgs.Cancel)
                        Else
                            If ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeTemperature Then
                                SetGridParameterUnitsComboBoxLists(eventArgs.Col, eventArgs.Cancel)
                            Else
                                eventArgs.Cancel = True
                            End If
                        End If

                    Case formusageEnum.formusageFluidProperties
                        If ColPropertyObjIndex(eventArgs.Col) >= 0 Then
                            SetGridParameterUnitsComboBoxLists(eventArgs.Col, eventArgs.Cancel)
                        Else
                            If ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeTemperature Then
                                SetGridParameterUnitsComboBoxLists(eventArgs.Col, eventArgs.Cancel)
                            Else
                                eventArgs.Cancel = True
                            End If
                        End If

                    ' Special-valve forms never allow a change of units.
                    Case formusageEnum.formusageSpecialValve
                        eventArgs.Cancel = True
                    Case Else
                        Select Case ColDataType(eventArgs.Col)
                            Case colDataTypeEnum.colDataTypeKVariable
                                eventArgs.Cancel = True
                            Case Else
                                SetGridParameterUnitsComboBoxLists(eventArgs.Col, eventArgs.Cancel)
                        End Select
                End Select
                If eventArgs.Cancel Then GoTo EventExitSub
            End If
        End With
EventExitSub:
    End Sub

    Private Sub GRD_Data_KeyDownEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Data.KeyDownEdit
        Dim String1 As String
        ' Ctrl+Shift+F resets the data grid: raw data is cleared when the first data cell, row 3
        ' column 1, has text, and the whole grid is cleared when it does not.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F And eventArgs.Shift And eventArgs.Control Then
            With GRD_Data
                If Len(.TextMatrix(3, 1)) > 0 Then
                    ClearRawData(EditGridEnum.editgridData)
                Else
                    ClearGrid(EditGridEnum.editgridData)
                End If
                Try
                    ' Pump forms then paste a fixed three-by-three block of tab-separated values
                    ' into rows 3 to 5, columns 1 to 3, and finish the edit. Any exception raised
                    ' while pasting is caught and ignored.
                    If mvarFormUsageType = formusageEnum.formusagePump Then
                        String1 = "0" & vbTab & "100" & vbTab & "70"
                        String1 = String1 & vbCrLf & "100" & vbTab & "90" & vbTab & "85"
                        String1 = String1 & vbCrLf & "200" & vbTab & "70" & vbTab & "40"
                        .Select(3, 1, 5, 3)
                        .Clip = String1
                        GRD_Data.FinishEditing(True)
                    End If
                Catch
                End Try
            End With
        End If
    End Sub

#End Region
End Class
