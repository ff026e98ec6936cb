' Builds the column layout of the fluid property grid from the fluid object's displayed-property
' flags, derives chart definitions from that layout, and copies the form's edited values back into
' a fluid object. SetupFluidGrid fills shared per-column arrays (NumDataCols, ColDataType,
' ColYRawDataIndex, ColPropertyObjIndex, ColCurveFitConstants and others), plus FirstEnthalpyCol,
' FirstDensityCol and DataChartDefinition. XferFluidDataFromForm later reads ColCurveFitConstants
' by grid column, together with the grid cells, the constants grid and the pressure grids. The
' remaining handlers show, enable and size the reference-density panel, open help, and show a
' right-click menu on the data grid.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Makes two passes over the same property flags. The first pass only counts columns so the
    ''' arrays can be sized, and the second fills them in the same order. Both passes must test the
    ''' same flags, or the fill loop will index past the arrays. For example, a temperature fluid
    ''' showing properties 0, 1 and 8 gets 1 + 1 + 1 + 10 = 13 data columns.
    ''' </summary>
    Private Sub SetupFluidGrid()
        Dim j As Integer
        Dim i As Integer
        Dim k As Integer
        Dim z As Integer

        ' Column 1 is always the independent variable. Flags 8 and 9 each add ten columns, one per
        ' table curve. Phase change counts flags 6 and 7 in place of 2 and 3 and has no table
        ' columns.
        Select Case mvarFluidObj.IndependentVariableType
            Case CFluid.independentVariableTypeEnum.independentVariableTemperature, CFluid.independentVariableTypeEnum.independentVariableSolidRatio
                NumDataCols = 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(0) Then NumDataCols = NumDataCols + 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(1) Then NumDataCols = NumDataCols + 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(2) Then NumDataCols = NumDataCols + 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(3) Then NumDataCols = NumDataCols + 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(4) Then NumDataCols = NumDataCols + 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(5) Then NumDataCols = NumDataCols + 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(8) Then NumDataCols = NumDataCols + 10
                If mvarFluidObj.PhysicalPropertyIsDisplayed(9) Then NumDataCols = NumDataCols + 10

            Case CFluid.independentVariableTypeEnum.independentVariablePhaseChange
                NumDataCols = 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(0) Then NumDataCols = NumDataCols + 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(1) Then NumDataCols = NumDataCols + 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(6) Then NumDataCols = NumDataCols + 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(7) Then NumDataCols = NumDataCols + 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(4) Then NumDataCols = NumDataCols + 1
                If mvarFluidObj.PhysicalPropertyIsDisplayed(5) Then NumDataCols = NumDataCols + 1

        End Select

        ' An upper bound of NumDataCols gives indexes 0 to NumDataCols. Index 0 is the row-count
        ' column and data columns start at 1.
        ReDim ColDataType(NumDataCols)
        ReDim ColEditType(NumDataCols)
        ReDim ColUnitFamily(NumDataCols)
        ReDim ColUnits(NumDataCols)
        ReDim ColCurveFitConstants(NumDataCols)
        ReDim ColDependantType(NumDataCols)
        ReDim ColYRawDataIndex(NumDataCols)
        ReDim ColPropertyObjIndex(NumDataCols)
        ReDim ColFastChart(NumDataCols)

        ' Every data column starts as a polynomial fit with no constants. It gets five constant
        ' slots (0 to 4), which match the k = 0 To 4 loops in XferFluidDataFromForm.
        For j = 1 To NumDataCols
            ColCurveFitConstants(j).NumConstants = 0
            ColCurveFitConstants(j).CurveFitType = GlobalMod.curvefittypeEnums.curvefittypePolynomial
            ReDim ColCurveFitConstants(j).ConstVal(4)
        Next j

        ' Column 0 is the fixed row-count column. A value of -1 in ColYRawDataIndex or
        ' ColPropertyObjIndex marks a column with no raw data slot and no property index.
        j = 0
        ColDataType(j) = colDataTypeEnum.colDataTypeCount
        ColEditType(j) = colEditTypeEnum.colEditFixed
        ColDependantType(j) = colDependantTypeEnum.colNotCurveFit
        ColYRawDataIndex(j) = -1
        ColPropertyObjIndex(j) = -1

        Select Case mvarFluidObj.IndependentVariableType
            Case CFluid.independentVariableTypeEnum.independentVariableTemperature, CFluid.independentVariableTypeEnum.independentVariableSolidRatio

                ' Both independent-variable kinds use raw data slot 0 and are never charted on
                ' their own. Temperature carries a unit family, while solid ratio has none.
                If mvarFluidObj.IndependentVariableType = CFluid.independentVariableTypeEnum.independentVariableTemperature Then
                    'Col# 1
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeTemperature
                    ColEditType(j) = colEditTypeEnum.colEditYes
                    ColUnitFamily(j) = TEMPERATURE_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colIndependantX
                    ColYRawDataIndex(j) = 0
                    ColPropertyObjIndex(j) = -1
                    ColFastChart(j) = False
                ElseIf mvarFluidObj.IndependentVariableType = CFluid.independentVariableTypeEnum.independentVariableSolidRatio Then
                    'Col# 1
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeSolidRatio
                    ColEditType(j) = colEditTypeEnum.colEditYes
                    ColUnitFamily(j) = NO_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colIndependantX
                    ColYRawDataIndex(j) = 0
                    ColPropertyObjIndex(j) = -1
                    ColFastChart(j) = False
                End If

                'Col#2
                If mvarFluidObj.PhysicalPropertyIsDisplayed(0) Then
                    ' j advances only for displayed properties, so the "Col#" labels hold only
                    ' when every earlier property is shown. ColYRawDataIndex is the raw data slot
                    ' and ColPropertyObjIndex is the index used with PhysicalPropertyIsDisplayed.
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeDensity
                    ColEditType(j) = colEditTypeEnum.colEditYes
                    ColUnitFamily(j) = DENSITY_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colDependantY
                    ColYRawDataIndex(j) = 1
                    ColPropertyObjIndex(j) = 0
                    ColFastChart(j) = True
                End If

                'Col#3
                If mvarFluidObj.PhysicalPropertyIsDisplayed(1) Then
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeViscosity
                    ColEditType(j) = colEditTypeEnum.colEditYes
                    ColUnitFamily(j) = VISCOSITY_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colDependantY
                    ColYRawDataIndex(j) = 2
                    ColPropertyObjIndex(j) = 1
                    ColFastChart(j) = True
                End If

                'Col#4
                If mvarFluidObj.PhysicalPropertyIsDisplayed(2) Then
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeSpecificHeat
                    ColEditType(j) = colEditTypeEnum.colEditYes
                    ColUnitFamily(j) = SPECIFICHEAT_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colDependantY
                    ColYRawDataIndex(j) = 3
                    ColPropertyObjIndex(j) = 2
                    ColFastChart(j) = True
                End If


                'Col#5
                If mvarFluidObj.PhysicalPropertyIsDisplayed(3) Then
                    ' Thermal conductivity, like vapor pressure and the tables, is marked optional
                    ' rather than required for editing.
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeThermalConductivity
                    ColEditType(j) = colEditTypeEnum.colEditOptional
                    ColUnitFamily(j) = CONDUCTIVITY_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colDependantY
                    ColYRawDataIndex(j) = 4
                    ColPropertyObjIndex(j) = 3
                    ColFastChart(j) = True
                End If

                'Col#6
                If mvarFluidObj.PhysicalPropertyIsDisplayed(4) Then
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeVaporPressure
                    ColEditType(j) = colEditTypeEnum.colEditOptional
                    ColUnitFamily(j) = PRESSURE_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colDependantY
                    ColYRawDataIndex(j) = 5
                    ColPropertyObjIndex(j) = 4
                    ColFastChart(j) = True
                End If

                'Col#7
                If mvarFluidObj.PhysicalPropertyIsDisplayed(5) Then
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeBulkModulus
                    ColEditType(j) = colEditTypeEnum.colEditYes
                    ColUnitFamily(j) = PRESSURE_ABS_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colDependantY
                    ColYRawDataIndex(j) = 6
                    ColPropertyObjIndex(j) = 5
                    ColFastChart(j) = True
                End If

                ' Reset to 0 so the chart step below reads 0 as "no enthalpy table".
                FirstEnthalpyCol = 0
                If mvarFluidObj.PhysicalPropertyIsDisplayed(8) Then
                    ' Adds ten consecutive columns that map to consecutive raw data slots. If
                    ' GetEnthalpyTableRawDataFirstCol returned 7, the columns would map to slots 7
                    ' through 16.
                    For i = 1 To 10
                        'Col# on Grid
                        j = j + 1
                        If i = 1 Then FirstEnthalpyCol = j
                        ColDataType(j) = colDataTypeEnum.colDataTypeEnthalpyTable
                        ColEditType(j) = colEditTypeEnum.colEditOptional
                        ColUnitFamily(j) = ENTHALPY_UNITS
                        ColDependantType(j) = colDependantTypeEnum.colDependantY
                        ColYRawDataIndex(j) = mvarFluidObj.GetEnthalpyTableRawDataFirstCol + i - 1
                        ColPropertyObjIndex(j) = 8
                        ColFastChart(j) = False
                    Next
                End If

                ' Density table columns come after any enthalpy columns. With both tables present,
                ' FirstDensityCol is FirstEnthalpyCol + 10.
                FirstDensityCol = 0
                If mvarFluidObj.PhysicalPropertyIsDisplayed(9) Then
                    For i = 1 To 10
                        'Col# on Grid
                        j = j + 1
                        If i = 1 Then FirstDensityCol = j
                        ColDataType(j) = colDataTypeEnum.colDataTypeDensityTable
                        ColEditType(j) = colEditTypeEnum.colEditOptional
                        ColUnitFamily(j) = DENSITY_UNITS
                        ColDependantType(j) = colDependantTypeEnum.colDependantY
                        ColYRawDataIndex(j) = mvarFluidObj.GetDensityTableRawDataFirstCol + i - 1
                        ColPropertyObjIndex(j) = 9
                        ColFastChart(j) = False
                    Next
                End If


            ' Phase change has no table columns, so both first-column markers are cleared and no
            ' table charts are built below.
            Case CFluid.independentVariableTypeEnum.independentVariablePhaseChange
                FirstEnthalpyCol = 0
                FirstDensityCol = 0
                'Col# 1
                j = j + 1
                ColDataType(j) = colDataTypeEnum.colDataTypeSolidRatio
                ColEditType(j) = colEditTypeEnum.colEditYes
                ColUnitFamily(j) = NO_UNITS
                ColDependantType(j) = colDependantTypeEnum.colIndependantX
                ColYRawDataIndex(j) = 0
                ColPropertyObjIndex(j) = -1
                ColFastChart(j) = False

                'Col#2
                If mvarFluidObj.PhysicalPropertyIsDisplayed(0) Then
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeDensity
                    ColEditType(j) = colEditTypeEnum.colEditYes
                    ColUnitFamily(j) = DENSITY_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colDependantY
                    ColYRawDataIndex(j) = 1
                    ColPropertyObjIndex(j) = 0
                    ColFastChart(j) = True
                End If


                'Col#3
                If mvarFluidObj.PhysicalPropertyIsDisplayed(1) Then
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeViscosity
                    ColEditType(j) = colEditTypeEnum.colEditYes
                    ColUnitFamily(j) = VISCOSITY_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colDependantY
                    ColYRawDataIndex(j) = 2
                    ColPropertyObjIndex(j) = 1
                    ColFastChart(j) = True
                End If

                'Col#4
                If mvarFluidObj.PhysicalPropertyIsDisplayed(6) Then
                    j = j + 1
                    ' Rigidity coefficient uses viscosity units. Slots 3 and 4 here hold rigidity
                    ' coefficient and yield stress, whereas the temperature layout uses them for
                    ' specific heat and conductivity.
                    ColDataType(j) = colDataTypeEnum.colDataTypeRidityCoeff
                    ColEditType(j) = colEditTypeEnum.colEditYes
                    ColUnitFamily(j) = VISCOSITY_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colDependantY
                    ColYRawDataIndex(j) = 3
                    ColPropertyObjIndex(j) = 6
                    ColFastChart(j) = True
                End If


                'Col#5
                If mvarFluidObj.PhysicalPropertyIsDisplayed(7) Then
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeYieldStress
                    ColEditType(j) = colEditTypeEnum.colEditYes
                    ColUnitFamily(j) = PRESSURE_ABS_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colDependantY
                    ColYRawDataIndex(j) = 4
                    ColPropertyObjIndex(j) = 7
                    ColFastChart(j) = True
                End If

                'Col#6
                If mvarFluidObj.PhysicalPropertyIsDisplayed(4) Then
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeVaporPressure
                    ColEditType(j) = colEditTypeEnum.colEditOptional
                    ColUnitFamily(j) = PRESSURE_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colDependantY
                    ColYRawDataIndex(j) = 5
                    ColPropertyObjIndex(j) = 4
                    ColFastChart(j) = True
                End If


                'Col#7
                If mvarFluidObj.PhysicalPropertyIsDisplayed(5) Then
                    j = j + 1
                    ColDataType(j) = colDataTypeEnum.colDataTypeBulkModulus
                    ColEditType(j) = colEditTypeEnum.colEditYes
                    ColUnitFamily(j) = PRESSURE_ABS_UNITS
                    ColDependantType(j) = colDependantTypeEnum.colDependantY
                    ColYRawDataIndex(j) = 6
                    ColPropertyObjIndex(j) = 5
                    ColFastChart(j) = True
                End If


        End Select


        ' Only the single-property columns set ColFastChart. The X column and all table columns do
        ' not, so each fast-chart column becomes one chart.
        NumDataCharts = 0
        For j = 1 To NumDataCols
            If ColFastChart(j) Then NumDataCharts = NumDataCharts + 1
        Next j

        ' When no column is charted, the upper bound is -1, which yields an empty array. The table
        ' charts below can still be appended to it with ReDim Preserve.
        ReDim DataChartDefinition(NumDataCharts - 1)
        ' k numbers the charts in column order, so chart k - 1 plots column j against column 1.
        ' The Y arrays are sized NumYCols + 1 and used from index 1.
        k = 0
        For j = 1 To NumDataCols
            If ColFastChart(j) Then
                k = k + 1
                With DataChartDefinition(k - 1)
                    .ChartOrder = k - 1
                    .NumYCols = 1
                    ReDim .YCol(.NumYCols)
                    ReDim .YOnRight(.NumYCols)
                    ReDim .YDataOnly(.NumYCols)
                    ReDim .ShowYAxisText(.NumYCols)
                    .XCol = 1
                    .YCol(1) = j
                    .YOnRight(1) = False
                    .YDataOnly(1) = False
                    .ShowYAxisText(1) = True
                    ' The tab caption comes from the charted column's data type. The title is left
                    ' empty.
                    .TabCaption = GetColDataTypeStringForCol(.YCol(1), False)
                    .Title = ""
                End With

            End If
        Next j

        ' Appends one chart that plots all ten enthalpy columns against column 1, after the
        ' single-property charts. For example, FirstEnthalpyCol = 4 gives YCol(1..10) = 4..13.
        If FirstEnthalpyCol > 0 Then
            NumDataCharts = NumDataCharts + 1
            ReDim Preserve DataChartDefinition(NumDataCharts - 1)
            With DataChartDefinition(NumDataCharts - 1)
                .ChartOrder = NumDataCharts - 1
                .NumYCols = 10
                ReDim .YCol(.NumYCols)
                ReDim .YOnRight(.NumYCols)
                ReDim .YDataOnly(.NumYCols)
                ReDim .ShowYAxisText(.NumYCols)
                .XCol = 1
                For z = 1 To .NumYCols
                    .YCol(z) = z + FirstEnthalpyCol - 1
                    .YOnRight(z) = False
                    .YDataOnly(z) = False
                    .ShowYAxisText(z) = True
                Next
                .TabCaption = "Enthalpy Graph"
                .Title = "Enthalpy"
            End With

        End If

        ' Appended after the enthalpy chart when both tables exist, so its ChartOrder is one
        ' higher.
        If FirstDensityCol > 0 Then
            NumDataCharts = NumDataCharts + 1
            ReDim Preserve DataChartDefinition(NumDataCharts - 1)
            With DataChartDefinition(NumDataCharts - 1)
                .ChartOrder = NumDataCharts - 1
                .NumYCols = 10
                ReDim .YCol(.NumYCols)
                ReDim .YOnRight(.NumYCols)
                ReDim .YDataOnly(.NumYCols)
                ReDim .ShowYAxisText(.NumYCols)
                .XCol = 1
                For z = 1 To .NumYCols
                    .YCol(z) = z + FirstDensityCol - 1
                    .YOnRight(z) = False
                    .YDataOnly(z) = False
                    .ShowYAxisText(z) = True
                Next
                .TabCaption = "Density Graph"
                .Title = "Density"
            End With

        End If


        ' These steps run last, once NumDataCols, the column arrays and the chart definitions have
        ' been filled.
        SizeGrid(True, True)

        LoadFluidPropertyUnits()
        SetConstantGridHeaders()

        ColorDataGridOptionalColumns()

        SizeGridGeneric(GRD_Data, 20, 0, False, False)

    End Sub

    ''' <summary>
    ''' Writes into SourceForm.CurrentFluidObj, the object that the list form holds. In EXE_Mode, On
    ''' Error Resume Next skips any statement that fails, such as a bad numeric conversion, and
    ''' carries on with the next one. The fluid field that statement would have set keeps its
    ''' earlier value.
    ''' </summary>
    Public Sub XferFluidDataFromForm(ByRef SourceForm As FluidEditListForm)
        If EXE_Mode = True Then On Error Resume Next
        Dim z As Integer
        Dim j As Integer
        Dim k As Integer
        Dim col As Integer
        Dim XferFluidObj As CFluid
        Dim NumEnthalpyTableCurves As Integer
        Dim NumDensityTableCurves As Integer

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Transfers units into RawDataObj before CreateRawDataSet copies it into the fluid further
        ' down.
        TransferUnitsToRawDataObj()

        XferFluidObj = SourceForm.CurrentFluidObj

        With XferFluidObj
            ' The name is trimmed first and then passed through Clean_String.
            .FluidName = Trim(TXT_Name.Text)
            .FluidName = Clean_String(.FluidName)
            .IndependentVariableType = CMB_FluidPropertyIndependentVariable.SelectedItem.Value

            ' Only temperature fluids take the range from the text boxes and the units from grid
            ' row 2, column 1. Phase change and solid ratio store a fixed 0 to 100 range in
            ' "Percent".
            Select Case .IndependentVariableType
                Case CFluid.independentVariableTypeEnum.independentVariableTemperature
                    .MaxTemp = TXT_MaxTemp.Text
                    .MinTemp = TXT_MinTemp.Text
                    .TemperatureUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, 1)
                Case CFluid.independentVariableTypeEnum.independentVariablePhaseChange, CFluid.independentVariableTypeEnum.independentVariableSolidRatio
                    .MaxTemp = 100
                    .MinTemp = 0
                    .TemperatureUnits = "Percent"
            End Select

            ' The table arrays are sized by the number of table curves counted for each type, with
            ' five entries per curve to match the five constant slots.
            NumEnthalpyTableCurves = GetNumTableCurves(colDataTypeEnum.colDataTypeEnthalpyTable)
            .ReDimEnthalpyArrays(NumEnthalpyTableCurves, 5)
            NumDensityTableCurves = GetNumTableCurves(colDataTypeEnum.colDataTypeDensityTable)
            .ReDimDensityArrays(NumDensityTableCurves, 5)

            ' Covers property indexes 0 to 9, the same indexes used by
            ' PhysicalPropertyIsDisplayed. A polynomial property takes its units from row 2 of its
            ' grid column, or "None" when that column has no data.
            For j = 0 To 9
                If .PhysicalPropertyIsPolynomial(j) Then
                    col = GetGridColForPropertyIndex(j)
                    If DataExistsForColumn(col, 0) Then
                        .PropertyUnits(j) = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col)
                    Else
                        .PropertyUnits(j) = "None"
                    End If

                    ' The fit type and constants are copied only when the units are valid;
                    ' otherwise the fluid's existing fit is left as it was.
                    If UnitsExist(.PropertyUnits(j)) Then
                        .CurveFitType(j) = getCurveType()
                        ' Fits with constants: the polynomial and, as elsewhere on this form, the
                        ' fluid polynomial (a straight line is a first-order polynomial here).
                        Select Case .CurveFitType(j)
                            Case GlobalMod.curvefittypeEnums.curvefittypePolynomial, GlobalMod.curvefittypeEnums.curvefittypePolynomialFluid
                                ' The constant count is taken from the property's grid column. For
                                ' a table property, that is its first curve column.
                                .NumCurveFitConsts(j, -1) = ColCurveFitConstants(col).NumConstants

                                ' For table properties, curve z reads grid column col + z. The
                                ' copy stops at the first column without data, so curves after a
                                ' gap are not copied.
                                If j = GlobalMod.fluidPropertyTypeEnum.fluidPropertyEnthalpy Or j = GlobalMod.fluidPropertyTypeEnum.fluidPropertyDensityTable Then
                                    For z = 0 To 9
                                        If DataExistsForColumn(col + z, 0) Then
                                            ' Each curve's five slots are zeroed before copying,
                                            ' so a curve with 3 constants ends up with slots 0 to
                                            ' 2 set and slots 3 and 4 cleared of earlier values.
                                            For k = 0 To 4
                                                .CurveFitConstant(j, k, z) = 0
                                            Next k
                                            For k = 0 To ColCurveFitConstants(col + z).NumConstants - 1
                                                .CurveFitConstant(j, k, z) = ColCurveFitConstants(col + z).ConstVal(k)
                                            Next k
                                        Else
                                            Exit For
                                        End If
                                    Next z
                                Else

                                    ' A single-curve property stores its constants in curve slot
                                    ' 1.
                                    For k = 0 To 4
                                        .CurveFitConstant(j, k, 1) = 0
                                    Next k
                                    For k = 0 To ColCurveFitConstants(col).NumConstants - 1
                                        .CurveFitConstant(j, k, 1) = ColCurveFitConstants(col).ConstVal(k)
                                    Next k
                                End If


                            ' Interpolation fits store no constants.
                            Case GlobalMod.curvefittypeEnums.curvefittypeXYInterpolation
                                .NumCurveFitConsts(j, -1) = 0
                        End Select
                    End If
                Else
                    ' Density and the density table are handled as a pair. If the other member of
                    ' the pair is polynomial, this property's units are left untouched instead of
                    ' being reset to "None".
                    If j = GlobalMod.fluidPropertyTypeEnum.fluidPropertyDensity And .PhysicalPropertyIsPolynomial(GlobalMod.fluidPropertyTypeEnum.fluidPropertyDensityTable) Then
                        'don't do anything, special case
                    ElseIf j = GlobalMod.fluidPropertyTypeEnum.fluidPropertyDensityTable And .PhysicalPropertyIsPolynomial(GlobalMod.fluidPropertyTypeEnum.fluidPropertyDensity) Then
                        'don't do anything, special case
                    Else
                        .PropertyUnits(j) = "None"
                    End If
                End If
            Next j

            ' With no raw data object present, any raw data set the fluid already holds is
            ' removed.
            If Not RawDataObj Is Nothing Then
                .CreateRawDataSet(RawDataObj)
            Else
                .DestroyRawDataSet()
            End If

            ' Constants grid column 1 holds, in rows 1 to 5: molecular weight, Z, PC, TC and
            ' acentric factor. PC and TC take their units from column 2.
            .MolecularWeight = CSingle(GRD_FluidConstants.TextMatrix(1, 1), False, False)
            .Z = CSingle(GRD_FluidConstants.TextMatrix(2, 1), False, False)
            ' An empty PC cell is stored as 0 with "None" units. TC below follows the same rule.
            If Len(GRD_FluidConstants.TextMatrix(3, 1)) = 0 Then
                .PC = 0
                .PcUnits = "None"
            Else
                .PC = CSingle(GRD_FluidConstants.TextMatrix(3, 1), False, False)
                .PcUnits = GRD_FluidConstants.TextMatrix(3, 2)
            End If

            If Len(GRD_FluidConstants.TextMatrix(4, 1)) = 0 Then
                .TC = 0
                .TcUnits = "None"
            Else
                .TC = CSingle(GRD_FluidConstants.TextMatrix(4, 1), False, False)
                .TcUnits = GRD_FluidConstants.TextMatrix(4, 2)
            End If

            .AcentricFactor = CSingle(GRD_FluidConstants.TextMatrix(5, 1), False, False)

            ' There is one pressure point per table curve, read from rows 1 to N of the pressure
            ' grid. The units are stored only when at least one curve exists, and are "None"
            ' otherwise.
            For j = 0 To NumEnthalpyTableCurves - 1
                .EnthalpyTablePressurePoint(j) = CSingle(GRD_PressEnthalpy.TextMatrix(j + 1, 1), False, False)
            Next j
            If NumEnthalpyTableCurves > 0 Then
                .Pressure_EnthalpyUnits = CMB_PressEnthUnits.Text
            Else
                .Pressure_EnthalpyUnits = "None"
            End If

            For j = 0 To NumDensityTableCurves - 1
                .DensityTablePressurePoint(j) = CSingle(GRD_PressDensity.TextMatrix(j + 1, 1), False, False)
            Next j
            If NumDensityTableCurves > 0 Then
                .Pressure_DensityUnits = CMB_PressDensityUnits.Text
            Else
                .Pressure_DensityUnits = "None"
            End If

            ' The reference values are stored only when temperature, enthalpy and units are all
            ' filled in. Otherwise -99999, 0 and "None" are stored.
            .FileName = "None"
            If Len(TXT_RefTemp.Text) > 0 And Len(TXT_RefEnthalpy.Text) > 0 And Len(CMB_RefEnthalpyUnits.Text) > 0 Then
                .RefTemp = CSingle(TXT_RefTemp.Text, False, False)
                .RefEnthalpy = CSingle(TXT_RefEnthalpy.Text, False, False)
                .RefEnthalpyUnits = CMB_RefEnthalpyUnits.Text
            Else
                .RefTemp = -99999
                .RefEnthalpy = 0
                .RefEnthalpyUnits = "None"
            End If

        End With

        ' Restores the cursor set to a wait cursor at the start of the transfer.
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Does nothing while LoadFlag is set. The panel is hidden unless the form is used for a pump.
    ''' For a pump, it is enabled when any of FlowType, PressureType or PowerType equals 1, and then
    ''' resized.
    ''' </summary>
    Private Sub SetRefDensityFrame()
        Dim DoEnable As Boolean

        If LoadFlag = True Then Exit Sub

        If mvarFormUsageType <> formusageEnum.formusagePump Then
            PNL_RefDensity.Visible = False
        Else

            DoEnable = False
            Select Case mvarFormUsageType
                Case formusageEnum.formusagePump
                    If FlowType = 1 Then DoEnable = True
                    If PressureType = 1 Then DoEnable = True
                    If PowerType = 1 Then DoEnable = True
                Case formusageEnum.formusageNonPumpJct
                    If FlowType = 1 Then DoEnable = True
                    If PressureType = 1 Then DoEnable = True
            End Select

            PNL_RefDensity.Enabled = DoEnable

            SizeRefDensityPanel()
        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when an option is selected and when it is cleared, so the handler
    ''' acts only when this option becomes checked. Choosing water at STP disables the user density
    ''' inputs.
    ''' </summary>
    Private Sub OPT_WaterSTP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_WaterSTP.CheckedChanged
        If OPT_WaterSTP.Checked = True Then
            TXT_UserRefDensity.Enabled = False
            CMB_UserRefDensityUnits.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Like the water option, choosing no correction disables the user-entered density and its
    ''' units.
    ''' </summary>
    Private Sub OPT_NoDensityCorrection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_NoDensityCorrection.CheckedChanged
        If OPT_NoDensityCorrection.Checked = True Then
            TXT_UserRefDensity.Enabled = False
            CMB_UserRefDensityUnits.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only the user-specified option enables the density inputs, and it moves focus to the value
    ''' box so the user can type it at once.
    ''' </summary>
    Private Sub OPT_UserSpecified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_UserSpecified.CheckedChanged
        If OPT_UserSpecified.Checked = True Then
            TXT_UserRefDensity.Enabled = True
            CMB_UserRefDensityUnits.Enabled = True
            TXT_UserRefDensity.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resizes the reference-density panel when this label's visibility changes.
    ''' </summary>
    Private Sub Label1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SizeRefDensityPanel()
    End Sub


    ''' <summary>
    ''' Sets the panel's height to the bottom edge of the units combo plus a 15-pixel margin, so the
    ''' panel follows the combo's position.
    ''' </summary>
    Private Sub SizeRefDensityPanel()
        PNL_RefDensity.Height = CMB_UserRefDensityUnits.Top + CMB_UserRefDensityUnits.Height + 15
    End Sub

#End Region

    ''' <summary>
    ''' Opens help through Get_Help with topic 5006.
    ''' </summary>
    Private Sub BTN_RefDesnityInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RefDesnityInfo.Click
        Get_Help(5006)
    End Sub

    ''' <summary>
    ''' On a right-click, shows the mEditGrid menu at the pointer and cancels the event, so the grid
    ''' does not carry out its own mouse-down handling.
    ''' </summary>
    Private Sub GRD_Data_BeforeMouseDown(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_Data.BeforeMouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If


    End Sub

End Class
