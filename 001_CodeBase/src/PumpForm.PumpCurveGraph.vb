' Refreshes the pump form's curve charts and constants grid, copies the sizing choices into the
' pump object, and re-lays out the configuration controls. UpdatePumpCurveGraph reads the current
' configuration of FormJctObj.JPump. It resets that configuration's solver constants to the stored
' ones and lets the pump's adjust routines rescale either those constants or copies of the raw X-Y
' data for speed, impeller trim and the PumpCH/PumpCQ/PumpCE factors. It then draws "Original" and
' "Modified" series and styles them by whether they differ. Option Compare Text makes every string
' test here case-insensitive, so a unit value of "none" also matches "None".
Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports VB = Microsoft.VisualBasic
Partial Friend Class PumpForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iCommonJunctionTransientform
	''' <summary>
	''' DisplayFlag picks which sections run: 0 runs all of them, 1 only the constants grid,
	''' TotalNPSHR (2) only the charts, and EfficiencyCurve (3) only the equation image and tab
	''' captions. The update buttons are disabled at the end whatever the flag.
	''' </summary>
	Private Sub UpdatePumpCurveGraph(Optional ByRef DisplayFlag As Integer = 0)

        ' These values are compared against DisplayFlag. They are not chart or tab indexes.
        Const TotalNPSHR As Integer = 2
        Const EfficiencyCurve As Integer = 3
        Dim ImpellerScale As Single
        Dim ImpellerAdjust As Single
        Dim HeadConstantsChanged As Boolean
        Dim PressureUnits As String
        Dim IncludeImpActuator As Boolean
        Dim GraphTotalFlowUnits As String
        Dim GraphTotalFluidFlow As Single
        Dim PowerUnits As String
        Dim EfficiencyParameterText As String
        Dim TotalPowerType As Integer
        Dim i As Integer
        Dim j As Integer
        Dim GraphPressureType As Integer
        Dim MaxRange As Integer
        Dim GraphFlowType As Integer
        Dim AlteredCurveFits As Boolean
        Dim AlteredNPSHRCurveFits As Boolean
        Dim AlteredEFFCurveFits As Boolean
        Dim RunoutFlow As Single
        Dim PumpConfig As CPumpConfiguration
        ' Holds the solver (modified) constants that are drawn as the "Modified" polynomial curve.
        ' Both this array and CurveFitConst have five slots (0 to 4), so a configuration with more
        ' than five constants would overrun them.
        Dim TempCurveFitConst() As Single

        Dim NumCurveFitConsts As Integer 'temporary variable to pass the actual number of curve fit constants
        Dim CurveFitConst(4) As Single
        Dim EfficiencyDataExists As Boolean

        Dim theChart As C1Chart
        Dim strConfigRawData As String
        Dim lCurveType As Integer
        Dim lRawCurveType As Integer
        Dim RefTotalModifiedRawData As CRawDataSet
        Dim TotalModifiedRawData As CRawDataSet
        Dim ModifiedRawDataSet As CRawDataSet
        Dim THRawDataObj As Integer

        ' While the form is still loading, the whole refresh is skipped and nothing is drawn or
        ' reset.
        If LoadFlag = True Then Exit Sub

        PumpConfig = New CPumpConfiguration


        ReDim TempCurveFitConst(4)

        ' Speed is entered as a percent, so "90" gives 0.9. A zero result is treated as 1 below,
        ' meaning no scaling.
        ImpellerScale = CommonNumbers.CSingle(TXT_Speed.Text, False, False) / 100.0#
        ImpellerAdjust = 1.0#

        ModifiedRawDataSet = New CRawDataSet
        TotalModifiedRawData = New CRawDataSet

        If ImpellerScale = 0.0# Then ImpellerScale = 1.0#

        PumpConfig = FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig)

        If IsNothing(PumpConfig) = False Then

            ' Copies the stored constants into the solver slots so the adjust routines start from
            ' unmodified values on every refresh. The head-curve count bounds all three copies,
            ' including efficiency and NPSH.
            For j = 0 To FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).NumCurveFitConsts - 1
                PumpConfig.CurveFitConstantSolver(j) = PumpConfig.CurveFitConstant(j)
                PumpConfig.EffCurveFitConstantSolver(j) = PumpConfig.EffCurveFitConstant(j)
                PumpConfig.NPSHCurveFitConstantSolver(j) = PumpConfig.NPSHCurveFitConst(j)
            Next j

        End If

        With FormJctObj.JPump


            IncludeImpActuator = False

            ' A CurrentConfig of 0 means no configuration is selected. The charts then fall back
            ' to a flow axis of 50 and four constants of curve type 1.
            If .CurrentConfig > 0 Then
                ' Curve-fit type 2 is plotted from raw X-Y data instead of polynomial constants;
                ' the grid later shows "X-Y Data" for it.
                If .PumpConfig(.CurrentConfig).CurveFitType = 2 Then

                    IncludeImpActuator = True

                    ' The temporary raw data sets are built on first use, when none exist yet.
                    If NumTempRawData = 0 Then Call SetupConfigRawData()

                    ' GetRawDataString returns in THRawDataObj the index of this configuration's
                    ' set in mvarTempRawDataObj. When it is not positive, RefTotalModifiedRawData
                    ' stays Nothing and no raw series can be drawn.
                    Call GetRawDataString(.CurrentConfig, strConfigRawData, lRawCurveType, THRawDataObj)

                    If THRawDataObj > 0 Then
                        RefTotalModifiedRawData = mvarTempRawDataObj(THRawDataObj)

                        ' Both working sets start as copies of the reference set. The reference is
                        ' drawn as "Original" and the copies are rescaled to become "Modified".
                        TotalModifiedRawData.CopyMeFrom(RefTotalModifiedRawData)
                        ModifiedRawDataSet.CopyMeFrom(RefTotalModifiedRawData)
                    End If

                End If

            End If

            EfficiencyDataExists = False

            If .CurrentConfig > 0 Then
                With .PumpConfig(.CurrentConfig)
                    ' For raw efficiency data, at least two valid points in data column 2 are
                    ' needed before efficiency counts as present.
                    If .EffCurveFitType = 2 Then

                        If Not RefTotalModifiedRawData Is Nothing Then

                            If mvarTempRawDataObj(THRawDataObj).NumValidYDataPoints(2) > 1 Then EfficiencyDataExists = True

                        End If
                    Else

                        ' For a polynomial efficiency fit, the stored constants are copied out so
                        ' PolyDataExists can decide whether any real fit exists.
                        NumCurveFitConsts = .NumEffCurveFitConsts

                        For j = 0 To NumCurveFitConsts - 1
                            CurveFitConst(j) = .EffCurveFitConstant(j)
                        Next j

                        EfficiencyDataExists = JUNCTION.PolyDataExists(NumCurveFitConsts, CurveFitConst)

                    End If
                End With

            End If

            If .CurrentConfig > 0 Then
                ' MaxGraphX sets the upper end of the flow axis for every chart. It is forced to
                ' 50 further down when it is not positive and the charts are refreshed.
                GraphTotalFluidFlow = .PumpConfig(.CurrentConfig).MaxGraphX
            Else
                GraphTotalFluidFlow = 50.0#
            End If

            GraphFlowType = .FlowType
            GraphPressureType = .PressureType
            ' A "None" unit is replaced with the preferred units and written back onto the pump
            ' object, not just onto the local copy.
            If .FlowUnits = "None" Then .FlowUnits = GetPreferredFlowUnits(GraphFlowType)
            GraphTotalFlowUnits = .FlowUnits

            ' PressureUnits is read before the fallback on the next line, so the local can still
            ' hold "None" when the charts label their axes; only the grid section re-resolves it.
            PressureUnits = .PressureUnits
            If .PressureUnits = "None" Then .PressureUnits = GetPreferredPressureUnits(GraphPressureType, True)

            TotalPowerType = .PowerType
            EfficiencyParameterText = JUNCTION.EfficiencyParameterText(.PowerType, 0)
            ' When the stored power units are unusable, PowerType 0 and 1 take their own preferred
            ' units. Any other PowerType leaves PowerUnits empty.
            If UnitsExist(.PowerUnits) = False Then
                Select Case .PowerType
                    Case 0
                        PowerUnits = ParameterData.PreferredUnits(22)
                    Case 1
                        PowerUnits = ParameterData.PreferredUnits(9)
                End Select
            Else
                PowerUnits = .PowerUnits
            End If

            RunoutFlow = 0.0#
            If .CurrentConfig > 0 Then
                ' Runout flow is used only when its units exist; otherwise 0 is passed to
                ' DrawCurveOnGraph.
                If UnitsExist(.PumpConfig(.CurrentConfig).RunoutFlowUnits) = True Then
                    RunoutFlow = CommonNumbers.CSingle(CommonStrings.ToSTR(.PumpConfig(.CurrentConfig).RunoutFlow), False, False)
                End If
            End If

            ' Sets the head tab caption, the equation image and the efficiency tab caption. It
            ' also picks the curve type and constant count used by the polynomial drawing below.
            If DisplayFlag = 0 Or DisplayFlag = EfficiencyCurve Then

                If IncludeImpActuator = False Then
                    If .CurrentConfig > 0 Then
                        NumCurveFitConsts = .PumpConfig(.CurrentConfig).NumCurveFitConsts
                        ' A configuration that reports zero constants is drawn as a four-constant
                        ' curve.
                        If NumCurveFitConsts = 0 Then NumCurveFitConsts = 4
                        lCurveType = .PumpConfig(.CurrentConfig).CurveFitType
                    Else
                        NumCurveFitConsts = 4
                        lCurveType = 1
                    End If
                Else
                    lCurveType = 2
                End If

                TAB_Curve.TabPages(0).Text = JUNCTION.PressureParameterText(GraphPressureType, 1, 0, False)

                ' assume that the input Coef's are for head, change if it is for dP
                Select Case GraphPressureType
                    ' The pressure type (0 or 1) is passed straight through as LoadEqnImage's
                    ' second argument. Any other value leaves the equation image unchanged.
                    Case 0
                        Call LoadEqnImage(GraphFlowType, 0, lCurveType, NumCurveFitConsts, False, IMG_Equation)
                    Case 1
                        Call LoadEqnImage(GraphFlowType, 1, lCurveType, NumCurveFitConsts, False, IMG_Equation)
                End Select

                TAB_Curve.TabPages(2).Text = EfficiencyParameterText

                ' lCurveType keeps this efficiency value into the chart loop and is passed to
                ' every DrawCurveOnGraph call there. When DisplayFlag is TotalNPSHR this whole
                ' block is skipped and lCurveType stays 0.
                If EfficiencyDataExists = True And IncludeImpActuator = False Then
                    NumCurveFitConsts = .PumpConfig(.CurrentConfig).NumEffCurveFitConsts
                    lCurveType = .PumpConfig(.CurrentConfig).EFFCurveFitType
                End If

            End If

            If .CurrentConfig > 0 Then

                ' Impeller adjustment is a ratio: "95" as a percent gives 0.95, and an actual trim
                ' of 9 on a diameter of 10 gives 0.9. A zero result means no adjustment.
                If CHK_ImpellerRatio.Checked = True Then
                    If OPT_ImpellerRatio_RatioAsPercent.Checked = True Then
                        ImpellerAdjust = CommonNumbers.CSingle(TXT_ImpellerRatio.Text, False, False) / 100.0#
                    ElseIf OPT_ImpellerRatio_ActualImpeller.Checked = True Then
                        ImpellerAdjust = CommonNumbers.CSingle(TXT_ImpellerTrim.Text, False, False) / .PumpConfig(.CurrentConfig).ImpellerDia
                    End If

                    If ImpellerAdjust = 0.0# Then ImpellerAdjust = 1.0#
                End If

                ' The raw path rescales TotalModifiedRawData from the reference set.
                ' HeadConstantsChanged is set nowhere else here, so its value after this call
                ' alone decides whether the NPSHR chart is restyled.
                If IncludeImpActuator = True Then

                    Call .AdjustRawDataForPumpFormPlot(RefTotalModifiedRawData, TotalModifiedRawData, _
                                HeadConstantsChanged, EfficiencyDataExists, ImpellerScale, ImpellerAdjust, _
                                .PumpCH, .PumpCQ, .PumpCE, .PumpConfig(.CurrentConfig).NPSHAffinityExponent)

                    ' Efficiency is rescaled into its own set only for PowerType 0 with efficiency
                    ' data. The drawing below tests the same condition to pick which set to plot.
                    If .EfficiencyDataExists(0) = True And .PowerType = 0 Then
                        Call .AdjustEffDataForPumpFormPlot(RefTotalModifiedRawData, ModifiedRawDataSet, .PumpCQ, .PumpCE)
                    End If

                Else
                    ' The polynomial path rewrites the solver constants on PumpConfig from the
                    ' configuration's stored constants. The chart loop then compares the two to
                    ' detect a change.
                    Call .AdjustCurveFitsForPumpData(.PumpConfig(.CurrentConfig), PumpConfig, _
                    HeadConstantsChanged, EfficiencyDataExists, ImpellerScale, _
                    ImpellerAdjust, .PumpCH, .PumpCQ, .PumpCE, .PumpConfig(.CurrentConfig).NPSHAffinityExponent)
                End If

            End If

        End With

        ' Applies only when charts are refreshed (DisplayFlag 0 or TotalNPSHR), but all three axis
        ' boxes below are filled in every case.
        If DisplayFlag = 0 Or DisplayFlag = TotalNPSHR Then _
                If GraphTotalFluidFlow <= 0.0# Then GraphTotalFluidFlow = 50.0#

        TXT_MaxAxisValue_Pump.Text = CommonStrings.ToSTR(GraphTotalFluidFlow)
        TXT_MaxAxisValue_NPSHR.Text = CommonStrings.ToSTR(GraphTotalFluidFlow)
        TXT_MaxAxisValue_Efficiency.Text = CommonStrings.ToSTR(GraphTotalFluidFlow)

        If DisplayFlag = 0 Or DisplayFlag = TotalNPSHR Then

            ' j selects the head (0), NPSHR (1) or efficiency (2) chart and tab. The condition
            ' admits only j = 0 with a configuration and j = 2 with efficiency data. Index 1
            ' therefore always falls to the Else branch and its tab is hidden, and the head tab is
            ' never hidden.
            For j = 0 To 2
                If (j = 0 And FormJctObj.JPump.CurrentConfig > 0) Or (j = 2 And EfficiencyDataExists = True) Then
                    Select Case j
                        Case 0
                            theChart = Me.GRA_Curve
                        Case 1
                            theChart = Me.GRA_NPSHR
                        Case 2
                            theChart = GRA_Efficiency
                    End Select

                    ' Both groups are emptied so that the two draws below add series 0
                    ' ("Original") and 1 ("Modified"). The styling code depends on those indexes.
                    theChart.ChartGroups.Group0.ChartData.SeriesList.Clear()
                    theChart.ChartGroups.Group1.ChartData.SeriesList.Clear()

                    ' Set the chart types for our series
                    theChart.ChartGroups.Group0.ChartType = Chart2DTypeEnum.XYPlot
                    theChart.ChartGroups.Group1.ChartType = Chart2DTypeEnum.XYPlot

                    ' Set the text on one axis
                    theChart.ChartArea.AxisX.Text = JUNCTION.FlowParameterText(GraphFlowType, 1) & " (" & GraphTotalFlowUnits & ")"

                    'Set the Y legend

                    Select Case j
                        Case 0
                            theChart.ChartArea.AxisY.Text = JUNCTION.PressureParameterText(GraphPressureType, 1, 1, False) & " (" & PressureUnits & ")"
                        Case 1
                            theChart.ChartArea.AxisY.Text = JUNCTION.PressureParameterText(GraphPressureType, 1, 1, True) & " (" & PressureUnits & ")"
                        Case 2
                            theChart.ChartArea.AxisY.Text = EfficiencyParameterText & " (" & PowerUnits & ")"
                    End Select

                    If IncludeImpActuator = True Then
                        ' On the raw path, any scale factor other than 1 marks the curves as
                        ' altered; for example, a speed of 90% gives ImpellerScale 0.9. The flags
                        ' start False and are never cleared on this path.
                        If Not ImpellerScale = 1# Or Not ImpellerAdjust = 1# Or Not FormJctObj.JPump.PumpCQ = 1.0# Then
                            AlteredCurveFits = True
                            AlteredNPSHRCurveFits = True
                        End If

                        If Not FormJctObj.JPump.PumpCQ = 1.0# Or Not FormJctObj.JPump.PumpCE = 1.0# Then
                            AlteredEFFCurveFits = True
                        End If
                    Else
                        ' On the polynomial path, a curve counts as altered if any stored constant
                        ' differs from its solver constant by exact Single equality.
                        Select Case j
                            Case 0

                                NumCurveFitConsts = FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).NumCurveFitConsts
                                AlteredCurveFits = False
                                For i = 0 To NumCurveFitConsts - 1
                                    CurveFitConst(i) = FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).CurveFitConstant(i)
                                    TempCurveFitConst(i) = PumpConfig.CurveFitConstantSolver(i)
                                    If CurveFitConst(i) <> TempCurveFitConst(i) Then
                                        AlteredCurveFits = True

                                    End If
                                Next i
                            Case 1
                                NumCurveFitConsts = FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).NumNPSHCurveFitConsts
                                AlteredNPSHRCurveFits = False
                                For i = 0 To NumCurveFitConsts - 1
                                    CurveFitConst(i) = FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).NPSHCurveFitConst(i)
                                    TempCurveFitConst(i) = PumpConfig.NPSHCurveFitConstantSolver(i)
                                    If Not CurveFitConst(i) = TempCurveFitConst(i) Then
                                        AlteredNPSHRCurveFits = True

                                    End If
                                Next i
                            Case 2
                                NumCurveFitConsts = FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).NumEffCurveFitConsts
                                AlteredEFFCurveFits = False
                                For i = 0 To NumCurveFitConsts - 1
                                    CurveFitConst(i) = FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).EffCurveFitConstant(i)
                                    TempCurveFitConst(i) = PumpConfig.EffCurveFitConstantSolver(i)
                                    If Not CurveFitConst(i) = TempCurveFitConst(i) Then
                                        AlteredEFFCurveFits = True

                                    End If
                                Next i
                        End Select
                    End If

                    ' One more than the table-size preference is passed to DrawCurveOnGraph as its
                    ' point count.
                    MaxRange = COMPDATA.GeneralPref.MaxDataPointsInTables + 1

                    If IncludeImpActuator = True Then

                        ' The efficiency chart plots raw data column 2, and the head chart plots
                        ' column j + 1. "Modified" comes from the separately rescaled efficiency
                        ' set under the same condition as the adjustment above; otherwise it comes
                        ' from the fully rescaled set.
                        If j = 2 Then
                            Call DrawXYDataOnGraph(theChart, RefTotalModifiedRawData, 2, False, 1, 1, "Original")
                            If FormJctObj.JPump.EfficiencyDataExists(0) = True And FormJctObj.JPump.PowerType = 0 Then
                                Call DrawXYDataOnGraph(theChart, ModifiedRawDataSet, 2, False, 1, 1, "Modified")
                            ElseIf j = 2 Then
                                Call DrawXYDataOnGraph(theChart, TotalModifiedRawData, 2, False, 1, 1, "Modified")

                            End If
                        Else
                            Call DrawXYDataOnGraph(theChart, RefTotalModifiedRawData, j + 1, False, 1, 1, "Original")
                            Call DrawXYDataOnGraph(theChart, TotalModifiedRawData, j + 1, False, 1, 1, "Modified")
                        End If
                    Else
                        ' Both polynomial curves span flow from 0 to GraphTotalFluidFlow. They
                        ' differ only in the constant array passed.
                        Call DrawCurveOnGraph(theChart, lCurveType, NumCurveFitConsts, CurveFitConst, GraphTotalFluidFlow, 0.0#, MaxRange, False, RunoutFlow, "Original")
                        Call DrawCurveOnGraph(theChart, lCurveType, NumCurveFitConsts, TempCurveFitConst, GraphTotalFluidFlow, 0.0#, MaxRange, False, RunoutFlow, "Modified")
                    End If

                    ' Assumes both draws above added a series, so that indexes 0 and 1 exist.
                    theChart.ChartGroups.Group0.ChartData(0).LineStyle.Pattern = LinePatternEnum.Solid
                    theChart.ChartGroups.Group0.ChartData(1).LineStyle.Pattern = LinePatternEnum.Solid

                    theChart.ChartArea.AxisX.AnnoFormat = FormatEnum.NumericGeneral
                    theChart.ChartArea.AxisX.AnnoFormatString = GraphNumberFormat(GraphTotalFluidFlow)
                    'decide if we should change the bottom limit of the Y axis
                    'to get a better display
                    If theChart.ChartArea.AxisY.Min > 0 Then theChart.ChartArea.AxisY.Min = 0

                    TAB_Curve.TabPages(j).Visible = True
                Else
                    If j <> 0 Then TAB_Curve.TabPages(j).Visible = False
                End If

            Next j

            ' If a curve is altered, the original is drawn in a light shade, the modified in a
            ' dark shade, and the legend is shown. If not, the original takes the dark shade and
            ' the identical modified series and legend are hidden.
            If FormJctObj.JPump.CurrentConfig > 0 Then

                If AlteredCurveFits = True Then
                    GRA_Curve.ChartGroups.Group0.ChartData(0).LineStyle.Color = Color.LightBlue
                    GRA_Curve.ChartGroups.Group0.ChartData(1).LineStyle.Color = Color.Blue

                    If IncludeImpActuator = True Then
                        GRA_Curve.ChartGroups.Group0.ChartData(0).SymbolStyle.Shape = SymbolShapeEnum.None
                        GRA_Curve.ChartGroups.Group0.ChartData(1).SymbolStyle.Shape = SymbolShapeEnum.None
                    End If

                    GRA_Curve.Legend.Visible = True
                Else
                    GRA_Curve.ChartGroups.Group0.ChartData(0).LineStyle.Color = Color.Blue

                    If IncludeImpActuator = True Then
                        GRA_Curve.ChartGroups.Group0.ChartData(0).SymbolStyle.Color = Color.Blue
                        GRA_Curve.ChartGroups.Group0.ChartData(0).SymbolStyle.Shape = SymbolShapeEnum.Dot
                    End If

                    GRA_Curve.Legend.Visible = False
                    GRA_Curve.ChartGroups.Group0.ChartData(1).Display = SeriesDisplayEnum.Hide

                End If

                ' The NPSHR chart is restyled only when the head adjustment reported a change. Its
                ' series are not rebuilt in the loop above, so indexes 0 and 1 refer to whatever
                ' series it already holds.
                If HeadConstantsChanged = True Then
                    If AlteredNPSHRCurveFits = True Then
                        GRA_NPSHR.ChartGroups.Group0.ChartData(0).LineStyle.Color = Color.Pink
                        GRA_NPSHR.ChartGroups.Group0.ChartData(1).LineStyle.Color = Color.Red

                        If IncludeImpActuator = True Then
                            GRA_NPSHR.ChartGroups.Group0.ChartData(0).SymbolStyle.Color = Color.Pink
                            GRA_NPSHR.ChartGroups.Group0.ChartData(1).SymbolStyle.Color = Color.Red

                            GRA_NPSHR.ChartGroups.Group0.ChartData(0).SymbolStyle.Shape = SymbolShapeEnum.Tri
                            GRA_NPSHR.ChartGroups.Group0.ChartData(1).SymbolStyle.Shape = SymbolShapeEnum.Star
                        End If

                        GRA_NPSHR.Legend.Visible = True
                        GRA_NPSHR.Legend.Compass = CompassEnum.South
                    Else
                        GRA_NPSHR.ChartGroups.Group0.ChartData(0).LineStyle.Color = Color.Red

                        If IncludeImpActuator = True Then
                            GRA_NPSHR.ChartGroups.Group0.ChartData(0).SymbolStyle.Color = Color.Red
                            GRA_NPSHR.ChartGroups.Group0.ChartData(0).SymbolStyle.Shape = SymbolShapeEnum.Dot
                        End If

                        GRA_NPSHR.Legend.Visible = False
                        GRA_NPSHR.ChartGroups.Group0.ChartData(1).Display = SeriesDisplayEnum.Hide
                    End If
                End If

                If EfficiencyDataExists = True Then
                    If AlteredEFFCurveFits = True Then
                        GRA_Efficiency.ChartGroups.Group0.ChartData(0).LineStyle.Color = Color.LightGreen
                        GRA_Efficiency.ChartGroups.Group0.ChartData(1).LineStyle.Color = Color.Green

                        If IncludeImpActuator = True Then
                            GRA_Efficiency.ChartGroups.Group0.ChartData(0).SymbolStyle.Color = Color.LightGreen
                            GRA_Efficiency.ChartGroups.Group0.ChartData(1).SymbolStyle.Color = Color.Green
                            GRA_Efficiency.ChartGroups.Group0.ChartData(0).SymbolStyle.Shape = SymbolShapeEnum.Tri
                            GRA_Efficiency.ChartGroups.Group0.ChartData(1).SymbolStyle.Shape = SymbolShapeEnum.Star
                        End If

                        GRA_Efficiency.Legend.Visible = True
                        GRA_Efficiency.Legend.Compass = CompassEnum.South
                    Else
                        GRA_Efficiency.ChartGroups.Group0.ChartData(0).LineStyle.Color = Color.Green
                        If IncludeImpActuator = True Then
                            GRA_Efficiency.ChartGroups.Group0.ChartData(0).SymbolStyle.Color = Color.Green
                            GRA_Efficiency.ChartGroups.Group0.ChartData(0).SymbolStyle.Shape = SymbolShapeEnum.Dot
                        End If
                        GRA_Efficiency.Legend.Visible = False
                        GRA_Efficiency.ChartGroups.Group0.ChartData(1).Display = SeriesDisplayEnum.Hide
                    End If
                End If

            End If

            ' Every chart refresh returns the view to the head tab.
            TAB_Curve.SelectedIndex = 0
        End If

        ' Rebuilds the constants grid for DisplayFlag 0 or 1. Each row is tagged through RowData
        ' with a GridDataType, or with a constant code, so its meaning can be read back later.
        If DisplayFlag = 0 Or DisplayFlag = 1 Then

            With GRD_Constants
                ' Setting Rows to 1 before Clear leaves only the first row, which is then filled
                ' as the flow-parameter row.
                .Rows = 1
                .Clear()
                .set_TextMatrix(0, 0, "Flow Parameter")
                .set_TextMatrix(0, 1, JUNCTION.FlowParameterText(GraphFlowType, 0))
                .set_RowData(.Rows - 1, GridDataType.gridDataTypeFlowParameter)

                .AddItem("Flow Units" & VB.vbTab & GraphTotalFlowUnits)
                .set_RowData(.Rows - 1, GridDataType.gridDataTypeFlowUnits)

                If PressureUnits = "None" Then PressureUnits = GetPreferredPressureUnits(GraphPressureType, True)

                .AddItem("Pressure Parameter" & VB.vbTab & JUNCTION.PressureParameterText(GraphPressureType, 1, 0, False))
                .set_RowData(.Rows - 1, GridDataType.gridDataTypePressureParameter)

                .AddItem("Pressure Units" & VB.vbTab & PressureUnits)
                .set_RowData(.Rows - 1, GridDataType.gridDataTypePressureUnits)

                If PressureUnits = "None" Then PressureUnits = GetPreferredPressureUnits(GraphPressureType, True)


                .AddItem("Power/Eff. Parameter" & VB.vbTab & EfficiencyParameterText)
                .set_RowData(.Rows - 1, GridDataType.gridDataTypePowerParameter)

                .AddItem("Power/Eff. Units" & VB.vbTab & PowerUnits)
                .set_RowData(.Rows - 1, GridDataType.gridDataTypePowerUnits)

                ' Five zeroed slots are the default. With no configuration selected the grid
                ' therefore lists five rows, "a 0" through "e 0".
                NumCurveFitConsts = 5
                For j = 0 To NumCurveFitConsts - 1
                    CurveFitConst(j) = 0.0#
                Next j

                With FormJctObj.JPump
                    If .CurrentConfig > 0 Then
                        NumCurveFitConsts = .PumpConfig(.CurrentConfig).NumCurveFitConsts
                        For j = 0 To NumCurveFitConsts - 1
                            CurveFitConst(j) = .PumpConfig(.CurrentConfig).CurveFitConstant(j)
                        Next j
                    End If
                End With

                ' Section header rows carry RowData 0. On the raw path, or when there are no
                ' constants, the header's second cell gets "X-Y Data" or "None" instead of
                ' constant rows.
                .AddItem("COMP./FAN CONSTANTS") : .set_RowData(.Rows - 1, 0)

                If IncludeImpActuator = True Then
                    .set_TextMatrix(.Rows - 1, 1, "X-Y Data")
                ElseIf NumCurveFitConsts = 0 Then
                    .set_TextMatrix(.Rows - 1, 1, "None")
                Else
                    For j = 0 To NumCurveFitConsts - 1
                        ' Constants are labelled a, b, c… from Chr(97 + j), and head constants are
                        ' tagged 100 + j; the third constant becomes row "c" with tag 102.
                        ' Efficiency constants use 300 + j further down.
                        .AddItem(Chr(97 + j) & VB.vbTab & CommonStrings.ToSTR(CurveFitConst(j))) : .set_RowData(.Rows - 1, CInt(100 + j))
                    Next j
                End If

                .AddItem(CommonStrings.ToUpperAFT(JUNCTION.EfficiencyParameterText(TotalPowerType, 1)) & " CONSTANTS") : .set_RowData(.Rows - 1, 0)

                With FormJctObj.JPump
                    If .CurrentConfig > 0 Then
                        ' Only as many slots as the efficiency count are overwritten. Higher slots
                        ' keep head values but are not listed.
                        NumCurveFitConsts = .PumpConfig(.CurrentConfig).NumEffCurveFitConsts
                        For j = 0 To NumCurveFitConsts - 1
                            CurveFitConst(j) = .PumpConfig(.CurrentConfig).EffCurveFitConstant(j)
                        Next j
                    End If
                End With


                If IncludeImpActuator = True Then
                    .set_TextMatrix(.Rows - 1, 1, "X-Y Data")
                ElseIf NumCurveFitConsts = 0 Then
                    .set_TextMatrix(.Rows - 1, 1, "None")
                Else
                    For j = 0 To NumCurveFitConsts - 1
                        .AddItem(Chr(97 + j) & VB.vbTab & CommonStrings.ToSTR(CurveFitConst(j))) : .set_RowData(.Rows - 1, CInt(300 + j))
                    Next j
                End If

                ' Fits the grid to its new content before the column alignments are set.
                Call SizeGridGeneric(Me.GRD_Constants, 10, 0, False, False)

                .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter)
                .set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter)

            End With
        End If

        ' After any refresh the graph-update buttons are disabled, whatever DisplayFlag was.
        BTN_UpdateGraph_Pump.Enabled = False
        BTN_UpdateGraph_NPSHR.Enabled = False
        BTN_UpdateGraph_Efficiency.Enabled = False


        ' Drops the reference to the shared raw data set so that later calls start without it.
        RefTotalModifiedRawData = Nothing

    End Sub
	Private Sub TransferOptimizationData()

        ' In EXE_Mode any failing step is skipped and the rest still run.
        If EXE_Mode = True Then On Error Resume Next

        With FormJctObj.JPump
            ' The constraint list is rebuilt from the checked items only when automated sizing is
            ' in use; otherwise the existing constraints are kept.
            If IsAutomatedSizingUsedAny() Then
                .ClearConstraints()

                For Each item As AFTListItem In LST_Constraints.CheckedItems
                    .AddConstraint(item.Name)
                Next
            End If
            .PumpListName = "None"
            .LinkData = 0

            ' Sizing option indexes 0, 1 and 2 map to OptimizeFlag 0, 2 and 3. Any other return
            ' leaves OptimizeFlag as it was.
            Select Case GetOption(FRM_Sizing, -1)
                Case 0
                    .OptimizeFlag = 0
                Case 1
                    .OptimizeFlag = 2
                Case 2
                    .OptimizeFlag = 3
            End Select
        End With

    End Sub
	Private Sub ShowConfigCombos(ByRef State As Boolean)

        CMB_PumpConfig_RPM.Visible = State
        CMB_PumpConfig_Impeller.Visible = State
        LBL_RPM.Visible = State
        LBL_ImpellerDia.Visible = State
        LBL_ConfigName.Visible = State
        LBL_ConfigNameHeader.Visible = State

        ' Options are stacked from the pump-curve option when the configuration controls are
        ' hidden, and from below the configuration name label when they are shown. Each later
        ' option sits 20 pixels lower; a pump-curve option at Top 30 with controls hidden puts the
        ' first option at 54 and the next at 74, 94, 114 and 134.
        If State = False Then
            OPT_Type_VolumetricFlowFixed.Top = OPT_Type_PumpCurve.Top + 24
        Else
            OPT_Type_VolumetricFlowFixed.Top = LBL_ConfigName.Top + LBL_ConfigName.Height + 8
        End If

        OPT_Type_MassFlowFixed.Top = OPT_Type_VolumetricFlowFixed.Top + 20
        OPT_Type_HeadRiseFixed.Top = OPT_Type_MassFlowFixed.Top + 20
        OPT_Type_PressureRiseFixed.Top = OPT_Type_HeadRiseFixed.Top + 20
        OPT_Type_FixedCompressionRatio.Top = OPT_Type_PressureRiseFixed.Top + 20

        ' The positions must be set in this order because each one reads the one before. The frame
        ' is sized to enclose the stagnation frame, and the thermodynamics frame is placed just
        ' below it.
        FRM_Stagnation.Top = OPT_Type_FixedCompressionRatio.Top + OPT_Type_FixedCompressionRatio.Height + 8

        FRM_Type.Height = FRM_Stagnation.Top + FRM_Stagnation.Height + 6

        FRM_CompressionThermodynamics.Top = FRM_Type.Top + FRM_Type.Height + 8

    End Sub
End Class
