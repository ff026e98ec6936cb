' Fits curves to the checked grid columns of the form and stores the results per column in
' ColCurveFitConstants. The click handler loads each checked column's points into 1-based X/Y
' arrays. It fits a polynomial whose order is capped by the point count, applies pump or
' slurry-specific checks, and then refreshes constants, graphs, tabs and the chart's max X. For
' power-law and Bingham plastic slurries, the first fit is a log-log line whose slope n is reused.
' The Fill helpers reshape X/Y with n and rewrite the grid's derived columns before a second
' straight-line fit yields K, or Sy and Rc.
Partial Friend Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form

    Private Sub BTN_PerformCurveFit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PerformCurveFit.Click
        ' In EXE_Mode any failing statement below is skipped and execution carries on with the
        ' next one, so later steps may run on partly filled arrays.
        If EXE_Mode Then On Error Resume Next

        Dim BTN_Value As MsgBoxResult
        Dim StrName As String
        Dim OrderIndex As Integer
        Dim TempVal As Single
        Dim DataPoints() As Boolean
        Dim ParameterVals() As Single
        Dim ConstantCnt As Integer
        Dim nArray As Integer
        Dim X() As Single
        Dim Y() As Single
        Dim DataVal As Double
        Dim SlopeVal As Double
        Dim Sy As Double
        Dim LineMsg As String
        Dim ColIndex As Integer

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim do_curve_fit As Boolean

        do_curve_fit = False
        ' This value is read again for each column inside the loop, so a lowered order for one
        ' column does not carry over to the next.
        OrderIndex = CInteger(CMB_CurveOrder.Text, False)

        ' Offered only when the quadratic button is shown and the grid holds exactly one data row;
        ' answering Yes fills more points before any data is loaded below.
        If BTN_CreateQuadratic.Visible And NumDataRows() = 1 Then
            BTN_Value = MsgBox("You entered only one data point. Would you like to fill the data points to generate a quadratic curve fit?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Fill As Quadratic")
            If BTN_Value = MsgBoxResult.Yes Then BTN_CreateQuadratic_Click(BTN_CreateQuadratic, New System.EventArgs())
        End If


        'If Not Column A has valid data do not perform the curve fit
        Select Case mvarFormUsageType
            Case formusageEnum.formusagePump
                ' Pump data must pass the efficiency check; on failure the cursor is reset and
                ' nothing is fitted.
                If EfficiencyDataOK(True) = False Then Cursor.Current = System.Windows.Forms.Cursors.Default : Exit Sub
            Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageSpecialValve, formusageEnum.formusageHexHeatRate, formusageEnum.formusageReliefValve
            Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
            Case formusageEnum.formusageFluidProperties
            Case formusageEnum.formusagePipeProperties ' not dependent upon temperature
            Case formusageEnum.formusageInsulationProperties
            ' Only the first matching Case runs, so pipe and insulation properties skip this
            ' check; solid properties need a temperature in grid cell (3,1).
            Case formusageEnum.formusageSolidProperties
                ' check if dependent upon temperature
                StrName = GRD_Data.get_TextMatrix(3, 1)
                If EmptyString(StrName) Then MsgBox("Please enter a temperature value. If the properties are all constant you may enter room temperature for the value", MsgBoxStyle.Exclamation, AFTAppName) : TAB_Data.SelectedIndex = 0 : Exit Sub
        End Select

        'Initialize arrays to hold data
        TempVal = -9999
        ' DataPoints is indexed by grid column and marks which checked columns produced usable
        ' constants; unmarked ones are unchecked after the loop.
        ReDim DataPoints(GRD_Data.Cols - 1)
        For Each listItem As AFTListItem In LST_CurveFitComponents.CheckedItems
            ColIndex = listItem.Value
            Dim DataType As Integer = ColDataType(ColIndex)
            DataPoints(ColIndex) = False
            OrderIndex = CInteger(CMB_CurveOrder.Text, False)
            do_curve_fit = True

            Select Case mvarFormUsageType
                Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                    ' Slurry forms pass True so the loaded X/Y suit the log-log fit that the
                    ' slurry branch below relies on; X and Y are read from index 1 to nArray.
                    Call LoadDataFromGrid(1, ColIndex, nArray, X, Y, True)
                Case Else
                    Call LoadDataFromGrid(1, ColIndex, nArray, X, Y, False)
            End Select

            If nArray > 0 Then
                ' TempVal collects the largest X over all checked columns and starts at -9999, so
                ' any real data replaces it.
                TempVal = CSng(CommonNumbers.Maximum(TempVal, CommonNumbers.MaxMinSet(nArray, X, MaxMinEnum.MaxFlag, Nothing)))
            End If

            If getCurveType() = curvefittypeEnums.curvefittypeXYInterpolation Then
                'Just a XY Statement for the interpolation so just store the value
                ColCurveFitConstants(ColIndex).curveFitType = getCurveType()
                ' Interpolation keeps no constants; only the curve type and the smallest X are
                ' stored, and each interpolated column overwrites mvarMinGraphX.
                mvarMinGraphX = CSng(CommonNumbers.MaxMinSet(nArray, X, MaxMinEnum.MinFlag, Nothing))
                DataPoints(ColIndex) = True
            Else
                ' With no points every constant is zeroed and DataPoints stays False, so this
                ' column is unchecked later.
                If nArray = 0 Then
                    For ConstantCnt = 0 To 4
                        ColCurveFitConstants(ColIndex).ConstVal(ConstantCnt) = 0
                    Next ConstantCnt
                    ColCurveFitConstants(ColIndex).NumConstants = 0
                ElseIf OrderIndex >= nArray Then
                    'Reconfigures the order of the curve fit to something smaller
                    OrderIndex = nArray - 1
                End If


                ' For example, a cubic (order 3) requested on 2 points was lowered to order 1
                ' above, giving NumConstants = 2.
                If nArray > 1 Then
                    'Set Order of Curvefit
                    ColCurveFitConstants(ColIndex).NumConstants = OrderIndex + 1
                    DataPoints(ColIndex) = True
                    ReDim ParameterVals(OrderIndex)
                    'Using Numerical Recipies Functions
                    ColCurveFitConstants(ColIndex).curveFitType = getCurveType()

                    Select Case getCurveType()
                        Case curvefittypeEnums.curvefittypePolynomialFluid, curvefittypeEnums.curvefittypePolynomial
                            PolyCurveFit(X, Y, nArray, OrderIndex, ParameterVals)
                        Case curvefittypeEnums.curvefittypeVariableK
                            PolyCurveFit(X, Y, nArray, OrderIndex, ParameterVals)
                        Case curvefittypeEnums.curvefittypeSpecialValve
                            'Using numerical recipies function
                            PolyCurveFit(X, Y, nArray, OrderIndex, ParameterVals) 'Polynomial
                    End Select

                    Select Case mvarFormUsageType
                        Case formusageEnum.formusagePump
                            ' Only data type 3 of a pump is checked; Cancel leaves the whole click
                            ' without saving the remaining columns or refreshing anything.
                            If DataType = 3 Then
                                If PUMPMod.PumpCurveOK(0, ParameterVals, OrderIndex, True) = False Then
                                    Cursor.Current = System.Windows.Forms.Cursors.Default
                                    LineMsg = "Do you still want to use this curve fit?"
                                    BTN_Value = MsgBox(LineMsg, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, AFTAppName)
                                    If BTN_Value = MsgBoxResult.Cancel Then
                                        Exit Sub
                                    End If
                                End If
                            End If


                        Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                            ' A zero slope n would make the (1+3n)/(4n) factor in the Fill helpers
                            ' divide by zero, so the fit is refused here.
                            If ParameterVals(1) = 0 Then
                                do_curve_fit = False
                                Cursor.Current = System.Windows.Forms.Cursors.Default
                                LineMsg = "The slope of this data is zero and cannot be used."
                                MsgBox(LineMsg, MsgBoxStyle.Exclamation, AFTAppName)
                                Exit Sub
                            End If

                            ' nPowerLaw keeps the slope of the log-log fit; the refits below
                            ' overwrite ParameterVals but n stays in this field.
                            nPowerLaw = ParameterVals(1)

                            If mvarFormUsageType = formusageEnum.formusageNSLPowerLaw Then

                                Call FillNSLPowerLawColumns(nPowerLaw, nArray, X, Y)

                                ' The refit runs on the shifted X, so ParameterVals(0) now holds
                                ' Log10(K) and ParameterVals(1) the new slope.
                                PolyCurveFit(X, Y, nArray, OrderIndex, ParameterVals) 'Polynomial

                                ' Undoes the log, then converts from the stress and rate units
                                ' named in grid header cells (2,2) and (2,1) to Pascals and
                                ' 1/seconds.
                                DataVal = 10 ^ ParameterVals(0)
                                DataVal = DataVal * ConvertPressure(1, GRD_Data.get_TextMatrix(2, 2), "Pascals", -1) * GetConversionFactor(39, GRD_Data.get_TextMatrix(2, 1), "1/seconds")
                                ' K is held in lbm/ft-s and only converted to NSL_ViscUnits_k for
                                ' the chart title.
                                KPowerLaw_lbm_p_sec_ft = CSng(DataVal * Convert_To_lbm_p_sec_ft("Pa-sec"))
                                DataVal = KPowerLaw_lbm_p_sec_ft * Convert_From_lbm_p_sec_ft(NSL_ViscUnits_k)

                                StrName = "K = " & FormattedNumber(DataVal, DataVal, DataVal, 4) & " " & NSL_ViscUnits_k
                                StrName &= ", n = " & FormattedNumber(nPowerLaw, nPowerLaw, nPowerLaw, 4)
                                DataChartDefinition(0).Title = StrName
                            Else
                                Call FillNSLBinghamPlasticColumns(nPowerLaw, nArray, X, Y)

                                PolyCurveFit(X, Y, nArray, OrderIndex, ParameterVals) 'Polynomial

                                ' The intercept of the linear refit is the yield stress Sy in grid
                                ' stress units. It is stored in psia in SyBinghamPsia and shown in
                                ' NSL_ViscUnits_n.
                                Sy = ParameterVals(0)
                                Sy *= ConvertPressure(1, GRD_Data.get_TextMatrix(2, 2), "Pascals", -1)

                                SyBinghamPsia = CSng(ConvertPressure(CSng(Sy), "Pascals", "psia", -1))

                                Sy = ConvertPressure(CSng(Sy), "Pascals", NSL_ViscUnits_n, -1)
                                ' The slope is the rigidity coefficient Rc. Its units follow the
                                ' same stress and rate conversions as K above, and it is stored in
                                ' lbm/ft-s.
                                SlopeVal = ParameterVals(1)
                                SlopeVal *= ConvertPressure(1, GRD_Data.get_TextMatrix(2, 2), "Pascals", -1)
                                SlopeVal *= GetConversionFactor(39, GRD_Data.get_TextMatrix(2, 1), "1/seconds")

                                RcBingham_lbm_p_sec_ft = CSng(SlopeVal * Convert_To_lbm_p_sec_ft("Pa-sec"))
                                SlopeVal = RcBingham_lbm_p_sec_ft * Convert_From_lbm_p_sec_ft(NSL_ViscUnits_k)

                                StrName = "Rc = " & FormattedNumber(SlopeVal, SlopeVal, SlopeVal, 4) & " " & NSL_ViscUnits_k
                                StrName &= ", Sy = " & FormattedNumber(Sy, Sy, Sy, 4) & " " & NSL_ViscUnits_n

                                DataChartDefinition(0).Title = StrName
                            End If

                            ' Column 4 always receives the two refit constants, whatever column
                            ' was checked, and the loop below also copies them into the checked
                            ' column.
                            ColCurveFitConstants(4).NumConstants = 2
                            ColCurveFitConstants(4).ConstVal(0) = ParameterVals(0)
                            ColCurveFitConstants(4).ConstVal(1) = ParameterVals(1)

                    End Select

                    ' ConstVal holds five slots (0 to 4): fitted terms fill 0 to OrderIndex and
                    ' the rest are cleared, so stale terms from an earlier higher-order fit cannot
                    ' linger.
                    For ConstantCnt = 0 To OrderIndex
                        ColCurveFitConstants(ColIndex).ConstVal(ConstantCnt) = ParameterVals(ConstantCnt)
                    Next ConstantCnt
                    'Zero out any other constants in the array
                    For ConstantCnt = OrderIndex + 1 To 4
                        ColCurveFitConstants(ColIndex).ConstVal(ConstantCnt) = 0
                    Next ConstantCnt

                    If mvarFormUsageType = formusageEnum.formusagePump And DataType = 3 Then
                        ' CALCULATION OF MAXIMUM X FOR USE IN CHART LATER
                        TempVal = GetMaxXAxisValue(ParameterVals, OrderIndex + 1, True)
                        mvarMaxGraphX = TempVal
                    End If

                ElseIf nArray = 1 Then
                    ' A single point becomes a constant curve equal to its Y value.
                    With ColCurveFitConstants(ColIndex)
                        .NumConstants = 1
                        DataPoints(ColIndex) = True
                        .curveFitType = getCurveType()
                        .ConstVal(0) = Y(1)
                    End With
                End If

            End If

            'Determine max X axis value to use in chart later for all but single curve fit constant functions.
            If nArray > 0 Then
                ' Raises TempVal to the last loaded X, so the chart reaches at least the final
                ' data point.
                If TempVal < X(nArray) Then TempVal = X(nArray)
            End If
        Next



        'Unselect any constant not used this time
        For OrderIndex = 0 To LST_CurveFitComponents.Items.Count - 1
            ' Each list item's Value is a grid column index; columns that produced nothing are
            ' unchecked so stale selections are not shown as fitted.
            ColIndex = LST_CurveFitComponents.Items.Item(OrderIndex).Value
            If DataPoints(ColIndex) = False Then
                LST_CurveFitComponents.SetItemChecked(OrderIndex, False)
            End If
        Next OrderIndex


        ' True once any column was checked; the slurry zero-slope case exits before reaching here.
        If do_curve_fit Then
            Call DisplayConstants()


            Select Case getCurveType()
                Case curvefittypeEnums.curvefittypePolynomialFluid, curvefittypeEnums.curvefittypeVariableK, curvefittypeEnums.curvefittypePolynomial
                    ' An existing positive max X is only widened to TempVal, never shrunk.
                    ' Otherwise TempVal is rounded, with a different RoundNumber argument for
                    ' positive and non-positive values.
                    If mvarMaxGraphX > 0 Then
                        If mvarMaxGraphX < TempVal Then mvarMaxGraphX = TempVal
                    ElseIf TempVal > 0 Then
                        mvarMaxGraphX = CSng(RoundNumber(TempVal, 1, 2))
                    Else
                        mvarMaxGraphX = CSng(RoundNumber(TempVal, -1, 2))
                    End If
                    Call SetAllMaxXTextTo(mvarMaxGraphX)
                    Call UpdateGraph(-1)

                Case curvefittypeEnums.curvefittypeSpecialValve
                    TXT_MaxX_0.Text = CStr(mvarMaxGraphX)
                    Call UpdateGraph(-1)
            End Select


            PumpConfigDataStatus = ConfigStatus.statusCurveDone
            If mvarFormUsageType = formusageEnum.formusagePump Then Call ResetPumpGraphsMaxXVals()
            ' The fit is accepted automatically unless several configurations are being edited or
            ' the graph is suppressed.
            If mvarConfigType <> pumpconfigtype.configMultiple And mvarDontShowGraph = False Then
                BTN_Accept_Click(BTN_Accept, New System.EventArgs())
            End If


            '---------------------------------------------------------------------------------------------------------
            'The reason for this next Select statement is that if we are an ExpansionJoint or NR \delta p
            '   and there are no Constant-type parameters, the Accounted-for-Parameterse Tabs for these are never
            '   initialized, and that screws up the last visible tab thing.
            '---------------------------------------------------------------------------------------------------------
            Select Case getCurveType()
                Case curvefittypeEnums.curvefittypeXYInterpolation
                    ' All five max X boxes get the same value, which initializes the tabs the
                    ' existing note above describes.
                    TXT_MaxX_0.Text = CStr(mvarMaxGraphX)
                    TXT_MaxX_1.Text = CStr(mvarMaxGraphX)
                    TXT_MaxX_2.Text = CStr(mvarMaxGraphX)
                    TXT_MaxX_3.Text = CStr(mvarMaxGraphX)
                    TXT_MaxX_4.Text = CStr(mvarMaxGraphX)
                    UpdateGraph(-1)
            End Select
            '---------------------------------------------------------------------------------------------------------
            If Not mvarDontShowGraph Then
                For OrderIndex = 0 To NumDataCharts - 1
                    If DataChartDefinition(OrderIndex).DoesChartHaveData Then
                        ' Chart tabs start at index 3, so a chart with ChartOrder 1 lives on tab
                        ' page 4; the first chart with data is made visible and selected.
                        ConstantCnt = 3 + DataChartDefinition(OrderIndex).ChartOrder
                        TAB_Data.TabPages(ConstantCnt).TabVisible = True
                        TAB_Data.SelectedIndex = ConstantCnt
                        Exit For
                    End If
                Next OrderIndex
            End If
        Else
            Cursor.Current = System.Windows.Forms.Cursors.Default
            LineMsg = "No parameters selected for curve fitting!"
            MsgBox(LineMsg, MsgBoxStyle.Information, AFTAppName)
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Focus moves to OK only when it can take it; focusing a hidden or disabled button would
        ' fail.
        With BTN_OK
            If .Visible And .Enabled Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Power-law slurry fit, after the log-log fit gave the slope n: points 1 to NumPoints of X and
    ''' Y hold Log(8V/D) and Log(Tau). X becomes Log(8V/D*(1+3n)/4n), so the refit's intercept is
    ''' Log(K). The grid's derived columns are filled to match.
    ''' </summary>
    Private Sub FillNSLPowerLawColumns(ByVal n As Single, ByVal NumPoints As Integer, ByRef X() As Single, ByRef Y() As Single)
        ' Adding Log10 of the factor to each Log10(8V/D) equals taking the log of the scaled rate.
        ' For n = 0.5, the factor is (1+1.5)/2 = 1.25, so 0.0969 is added to every X.
        Dim LogFactor As Double = System.Math.Log10((1 + 3 * n) / (4 * n))
        Dim i As Integer

        For i = 1 To NumPoints
            X(i) = CSng(X(i) + LogFactor)
        Next i

        ' True makes the grid show the scaled rate in log form, matching the X just built.
        Call FillNSLDerivedColumns(n, True)
    End Sub

    ''' <summary>
    ''' Bingham plastic slurry fit, after the log-log fit gave the slope n: points 1 to NumPoints of
    ''' X and Y hold Log(8V/D) and Log(Tau). X becomes 8V/D*(1+3n)/4n and Y Tau, so the straight
    ''' line refit gives the yield stress Sy as intercept and the rigidity coefficient Rc as
    ''' slope. The grid's derived columns are filled to match.
    ''' </summary>
    Private Sub FillNSLBinghamPlasticColumns(ByVal n As Single, ByVal NumPoints As Integer, ByRef X() As Single, ByRef Y() As Single)
        Dim Factor As Double = (1 + 3 * n) / (4 * n)
        Dim i As Integer

        For i = 1 To NumPoints
            ' 10 ^ X undoes the log before scaling. For n = 1 the factor is 1, so X becomes plain
            ' 8V/D; a Log(Tau) of 2 becomes Tau = 100.
            X(i) = CSng(10 ^ X(i) * Factor)
            Y(i) = CSng(10 ^ Y(i))
        Next i

        ' False writes the scaled rate unlogged, matching the linear refit.
        Call FillNSLDerivedColumns(n, False)
    End Sub

    ''' <summary>
    ''' Fills the derived columns of the slurry data grid row by row from its 8V/D and Tau
    ''' columns, for the rows where both are positive numbers (the points of the log-log fit):
    ''' 8V/D*(1+3n)/4n, as its Log when LogRate, and Log(Tau). Other rows are left blank.
    ''' </summary>
    Private Sub FillNSLDerivedColumns(ByVal n As Single, ByVal LogRate As Boolean)
        Dim RateCol As Integer = GetGridColForDataType(colDataTypeEnum.colDataTypeShearRate)
        Dim StressCol As Integer = GetGridColForDataType(colDataTypeEnum.colDataTypeShearStress)
        Dim DerivedRateCol As Integer = GetGridColForDataType(colDataTypeEnum.colDataTypeLogShearRate)
        Dim DerivedStressCol As Integer = GetGridColForDataType(colDataTypeEnum.colDataTypeLogShearStress)
        Dim Factor As Double = (1 + 3 * n) / (4 * n)
        Dim Row As Integer
        Dim Rate As Double
        Dim Stress As Double
        Dim Valid As Boolean

        ' A result of 0 means the source column is absent, and no derived value can be built
        ' without both the rate and stress columns.
        If RateCol = 0 Or StressCol = 0 Then Exit Sub

        With GRD_Data
            ' Only rows after the header offset hold data; every such row is rewritten, so
            ' leftovers from an earlier fit are cleared.
            For Row = FirstDataRowOffset + 1 To .Rows - 1
                Valid = IsNumeric(.TextMatrix(Row, RateCol)) And IsNumeric(.TextMatrix(Row, StressCol))
                If Valid Then
                    Rate = CommonNumbers.CSingle(.TextMatrix(Row, RateCol), False, False)
                    Stress = CommonNumbers.CSingle(.TextMatrix(Row, StressCol), False, False)
                    ' Both values must be positive because their logs are taken below. For Rate
                    ' 100, Stress 10 and n = 1, the row gets 2 and 1 in log form.
                    Valid = (Rate > 0 And Stress > 0)
                End If

                ' Each derived column is optional and written only when the grid has one; invalid
                ' rows get a blank cell instead of a number.
                If DerivedRateCol > 0 Then
                    If Not Valid Then
                        .TextMatrix(Row, DerivedRateCol) = ""
                    ElseIf LogRate Then
                        .TextMatrix(Row, DerivedRateCol) = ToSTR(CSng(System.Math.Log10(Rate * Factor)))
                    Else
                        .TextMatrix(Row, DerivedRateCol) = ToSTR(CSng(Rate * Factor))
                    End If
                End If

                If DerivedStressCol > 0 Then
                    If Valid Then
                        .TextMatrix(Row, DerivedStressCol) = ToSTR(CSng(System.Math.Log10(Stress)))
                    Else
                        .TextMatrix(Row, DerivedStressCol) = ""
                    End If
                End If
            Next Row
        End With
    End Sub
End Class
