Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------
    ' Load Fluid Property Units
    '--------------------------------------------------------
    Private Sub LoadFluidPropertyUnits()

        ' When EXE_Mode is set, a failing statement is skipped and the routine runs on. Otherwise
        ' an error goes back to the caller.
        If EXE_Mode Then On Error Resume Next
        Dim UnitFamily As Integer
        Dim UnitsInFamily As Boolean
        Dim col As Integer
        Dim FluidObj As CFluid
        Dim DefaultUnitName As String

        ' Works through a local reference to mvarFluidObj, which is released once the column loop
        ' is done.
        FluidObj = mvarFluidObj

        ' Column 1 is the independent variable. With IndependentVariableType 0 it takes the
        ' fluid's temperature units. With any other type its unit name is fixed to "Percent", and
        ' no unit check is made.
        col = 1
        If FluidObj.IndependentVariableType = 0 Then
            ' Row 1 of the column gets its heading and row 2 its unit name, and ColUnits keeps the
            ' same name in step with the grid.
            GRD_Data.Cell(CellPropertySettings.flexcpText, 1, col) = GetColDataTypeStringForCol(col, False)
            DefaultUnitName = FluidObj.TemperatureUnits
            ' A stored temperature unit name that is not a known unit is replaced by the preferred
            ' units of the column's family, so an unrecognised name is not put in the grid.
            If UnitsExist(DefaultUnitName) Then
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col) = DefaultUnitName
                ColUnits(col) = DefaultUnitName
            Else
                'Load the name of the first unit in the family. This should be the default units...
                'Must use name, since fluid database is stored as custom file...
                DefaultUnitName = COMPDATA.ParameterData.PreferredUnits(ColUnitFamily(col))
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col) = DefaultUnitName
                ColUnits(col) = DefaultUnitName
            End If

        Else
            GRD_Data.Cell(CellPropertySettings.flexcpText, 1, col) = GetColDataTypeStringForCol(col, False)
            DefaultUnitName = "Percent"
            GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col) = DefaultUnitName
            ColUnits(col) = DefaultUnitName
        End If

        ' Columns 2 onward hold properties. A ColUnitFamily of -1 marks a column without units,
        ' whose row 2 is left as it was while its heading is still written.
        For col = 2 To NumDataCols
            GRD_Data.Cell(CellPropertySettings.flexcpText, 1, col) = GetColDataTypeStringForCol(col, False)

            ' Only worry about loading units for columns that have fluid properties...
            If ColUnitFamily(col) <> -1 Then

                ' ColPropertyObjIndex maps the grid column to the fluid object's property index,
                ' whose stored unit name is tried first.
                DefaultUnitName = FluidObj.PropertyUnits(ColPropertyObjIndex(col))
                UnitsInFamily = UnitsExist(DefaultUnitName)
                UnitFamily = ColUnitFamily(col)
                ' Unlike column 1, a property unit must both exist and belong to the column's
                ' family. A known unit of another family still falls back to the family's
                ' preferred units.
                UnitsInFamily = UnitsInFamily And UNITS.IsUnitsInFamily(UnitFamily, DefaultUnitName)
                If UnitsInFamily Then
                    GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col) = DefaultUnitName
                    ColUnits(col) = DefaultUnitName
                Else
                    'Load the name of the first unit in the family. This should be the
                    'default units...
                    'Must use name, since fluid database is stored as custom file...
                    DefaultUnitName = COMPDATA.ParameterData.PreferredUnits(ColUnitFamily(col))
                    GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col) = DefaultUnitName
                    ColUnits(col) = DefaultUnitName
                End If
            End If
        Next col
        FluidObj = Nothing

        ' The pressure and enthalpy unit combos are refilled after the grid on every call.
        UNITS.Load_PressureAbsolute_Units(CMB_PressEnthUnits)
        UNITS.Load_PressureAbsolute_Units(CMB_PressDensityUnits)
        UNITS.Load_Enthalpy_Units(CMB_RefEnthalpyUnits)
    End Sub

    Private Sub CMB_FluidPropertyIndependentVariable_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FluidPropertyIndependentVariable.SelectedIndexChanged
        ' The new type is stored on the fluid before SetupFluidGrid, so the grid is rebuilt for
        ' it.
        mvarFluidObj.IndependentVariableType = CMB_FluidPropertyIndependentVariable.AFTListSelectedValue

        ' While loading (LoadFlag True) the grid keeps the data being written into it. After
        ' loading, changing the type clears all entered data.
        If Not LoadFlag Then
            GRD_Data.Clear()
        End If

        SetupFluidGrid()

        ' Only FluidIndVarTemperature and the values 1 and 2 change the controls. Any other type
        ' leaves the temperature boxes, the relative properties tab and the graph captions as they
        ' were.
        Select Case mvarFluidObj.IndependentVariableType
            '-------------------------------------------------------------
            'Temperature type of fluid property
            '-------------------------------------------------------------
            Case FluidIndVarTemperature
                TAB_ConfigData.TabVisible = True

                CommonControls.EnableTextBox(TXT_MaxTemp, True, False, False)
                CommonControls.EnableTextBox(TXT_MinTemp, True, False, False)


                ' Under temperature, the graph tabs take the texts of fluid properties 2 and 3;
                ' the other branch uses 6 and 7. The spaces pad the caption on both sides.
                TAB_Graph_2.Text = "  " & GetFluidPropertyText(2, False) & "  "
                TAB_Graph_3.Text = "  " & GetFluidPropertyText(3, False) & "  "
                '-------------------------------------------------------------
                'Pressure / Others types of fluid property
                '-------------------------------------------------------------
            Case 1, 2
                CommonControls.EnableTextBox(TXT_MaxTemp, False, False, False)
                CommonControls.EnableTextBox(TXT_MinTemp, False, False, False)
                ' With a non-temperature independent variable, the limit boxes get the fixed text
                ' 0 and 100, so they hold values even though CheckFluidPropsComplete skips its
                ' temperature checks for these types.
                TXT_MaxTemp.Text = "100"
                TXT_MinTemp.Text = "0"
                TAB_ConfigData.TabVisible = False  'Hide relative properties section...

                TAB_Graph_2.Text = "  " & GetFluidPropertyText(6, False) & "  "
                TAB_Graph_3.Text = "  " & GetFluidPropertyText(7, False) & "  "
        End Select

        ' After loading, a type change rebuilds the layout, the units, the curve fit components
        ' and the column colours here. During loading these calls are skipped.
        If Not LoadFlag Then
            ArrangeForm()
            LoadFluidPropertyUnits()
            LoadCurveFitComponents()
            ColorDataGridOptionalColumns()
        End If

        ' Constants are shown and the first data tab is selected whether or not the form is
        ' loading.
        DisplayConstants()
        TAB_Data.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Fills the independent variable list with a single entry, temperature with value 0, and
    ''' selects the first entry when nothing is selected.
    ''' </summary>
    Private Sub LoadFluidPropertyIndependentTypes()
        ' Errors are skipped here regardless of EXE_Mode.
        On Error Resume Next
        With CMB_FluidPropertyIndependentVariable
            .BindStart()
            .AFTListAdd(FluidIndVarText(FluidIndVarTemperature, True, 0), 0)
            .BindEnd()
            If .SelectedIndex < 0 Then .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Opens the form on a pipe material's temperature, thermal conductivity and bulk modulus data.
    ''' A source whose temperature units are known is copied with its properties; otherwise only its
    ''' name is taken. Because SourceMaterialObj is ByRef, a caller passing a variable that holds
    ''' Nothing gets back the new CPipeMaterial created further down.
    ''' </summary>
    Public Sub ShowPipeMaterialData(ByRef SourceForm As System.Windows.Forms.Form, Optional ByRef SourceMaterialObj As CPipeMaterial = Nothing)
        If EXE_Mode Then On Error Resume Next

        Dim DataIndex As Integer, col As Integer, i As Integer
        Dim DefaultUnitName As String
        Dim RawDataTable As CRawDataSet

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.HelpContextID = 529

        'Set up the form controls for property determination...
        LoadFormControls()

        ClearGraphs()

        ' LoadFlag stays True until the grid, units and constants are in place. If the
        ' independent-variable handler fires in between, it does not clear the grid or rerun its
        ' rebuild calls.
        LoadFlag = True

        ' The form edits its own new CPipeMaterial rather than the source object.
        mvarMaterialObj = Nothing
        mvarMaterialObj = New CPipeMaterial

        PumpConfigDataStatus = ConfigStatus.statusNONE

        OPT_ConfigurationMethod_Simple.Checked = True

        ' mvarFormUsageType selects the pipe branch of shared routines such as GetMinXAxisValue.
        mvarFormUsageType = formusageEnum.formusagePipeProperties
        mvarConfigType = pumpconfigtype.configOther
        mvarCurrentConfig = 0

        NumDataCols = 3

        ' With three data columns plus the count column 0, every column array runs from index 0 to
        ' 3. ReDim without Preserve drops any column description left from an earlier use of the
        ' form.
        ReDim ColDataType(NumDataCols)
        ReDim ColEditType(NumDataCols)
        ReDim ColUnitFamily(NumDataCols)
        ReDim ColUnits(NumDataCols)
        ReDim ColCurveFitConstants(NumDataCols)

        ReDim ColDependantType(NumDataCols)
        ReDim ColYRawDataIndex(NumDataCols)
        ReDim ColPropertyObjIndex(NumDataCols)

        '---------------------------------------------------------------------------
        'ADD IN NEW VARIABLES STUFF...
        '---------------------------------------------------------------------------
        For i = 1 To NumDataCols
            ' Each data column starts as a polynomial with no constants and five constant slots,
            ' indexes 0 to 4. Column 0 gets no slots, since the loop starts at 1.
            ColCurveFitConstants(i).NumConstants = 0
            ColCurveFitConstants(i).CurveFitType = curvefittypeEnums.curvefittypePolynomial
            ReDim ColCurveFitConstants(i).ConstVal(4)
        Next i

        '-------------------------------------------------------------
        '-------------------------------------------------------------
        'Initialize the curve fit config table...
        '-------------------------------------------------------------
        '-------------------------------------------------------------
        col = 0
        ' Column 0 is the row count. It is fixed, not curve fit, and holds -1 in both index
        ' arrays, so the raw data and property loops pass over it.
        ColDataType(col) = colDataTypeEnum.colDataTypeCount
        ColEditType(col) = colEditTypeEnum.colEditFixed
        ColDependantType(col) = colDependantTypeEnum.colNotCurveFit
        ColYRawDataIndex(col) = -1
        ColPropertyObjIndex(col) = -1

        col = col + 1
        ' Column 1 is the independent X. Its ColYRawDataIndex of 0 keeps it out of the Y value
        ' loop, because its values come from XValue.
        ColDataType(col) = colDataTypeEnum.colDataTypeTemperature
        ColEditType(col) = colEditTypeEnum.colEditYes
        ColUnitFamily(col) = 7
        ColDependantType(col) = colDependantTypeEnum.colIndependantX
        ColYRawDataIndex(col) = 0
        ColPropertyObjIndex(col) = -1

        col = col + 1
        ' ColYRawDataIndex picks the Y group of the raw data set and ColPropertyObjIndex the
        ' property of the material object. Thermal conductivity is group 1 and property 1.
        ColDataType(col) = colDataTypeEnum.colDataTypeThermalConductivity
        ColEditType(col) = colEditTypeEnum.colEditYes
        ColUnitFamily(col) = 15
        ColDependantType(col) = colDependantTypeEnum.colDependantY
        ColYRawDataIndex(col) = 1
        ColPropertyObjIndex(col) = 1

        col = col + 1
        ' Bulk modulus is optional to edit. It maps to Y group 2 but to property 3 of the
        ' material, so the two indexes need not match.
        ColDataType(col) = colDataTypeEnum.colDataTypeBulkModulus
        ColEditType(col) = colEditTypeEnum.colEditOptional
        ColUnitFamily(col) = 12
        ColDependantType(col) = colDependantTypeEnum.colDependantY
        ColYRawDataIndex(col) = 2
        ColPropertyObjIndex(col) = 3


        '---------------------------------------------------------------------
        '---------------------------------------------------------------------
        'Initialize the chart plotting defaults...
        '---------------------------------------------------------------------
        '---------------------------------------------------------------------
        NumDataCharts = 2
        ' Chart definitions run from 0 to NumDataCharts - 1, here 0 and 1.
        ReDim DataChartDefinition(NumDataCharts - 1)
        With DataChartDefinition(0)
            .ChartOrder = 0
            .NumYCols = 1
            ' Each Y array is sized NumYCols + 1 and used from index 1, so index 0 stays empty.
            ReDim .YCol(.NumYCols)
            ReDim .YOnRight(.NumYCols)
            ReDim .YDataOnly(.NumYCols)
            ReDim .ShowYAxisText(.NumYCols)

            ' Chart 0 plots column 2 (thermal conductivity) against column 1. The second chart
            ' plots column 3 (bulk modulus) against the same X.
            .XCol = 1 'this is temperature
            .YCol(1) = 2
            .YOnRight(1) = False
            .YDataOnly(1) = False
            .ShowYAxisText(1) = True

            ' The tab caption is the heading text of the plotted Y column.
            .TabCaption = GetColDataTypeStringForCol(.YCol(1), False)
            .Title = ""
        End With

        With DataChartDefinition(1)
            .ChartOrder = 1
            .NumYCols = 1
            ReDim .YCol(.NumYCols)
            ReDim .YOnRight(.NumYCols)
            ReDim .YDataOnly(.NumYCols)
            ReDim .ShowYAxisText(.NumYCols)

            .XCol = 1 'this is temperature
            .YCol(1) = 3
            .YOnRight(1) = False
            .YDataOnly(1) = False
            .ShowYAxisText(1) = True

            .TabCaption = GetColDataTypeStringForCol(.YCol(1), False)
            .Title = ""
        End With

        'Set up the form controls for property determination...
        Me.Width = 650
        Me.Height = 550
        Me.MinimumSize = New System.Drawing.Size(New System.Drawing.Point(485, 450))
        ' Two frozen rows hold the headings (row 1) and the unit names (row 2). With
        ' FirstDataRowOffset at 2, raw data point 1 goes to grid row 3.
        GRD_Data.FrozenRows = 2
        FirstDataRowOffset = GRD_Data.FrozenRows

        SizeGrid(True, True)

        ArrangeForm()

        PumpConfigDataStatus = ConfigStatus.statusNONE
        Me.Text = "Pipe Physical Properties"
        If SourceMaterialObj Is Nothing Then SourceMaterialObj = New CPipeMaterial
        ' A source with a nonzero Geometry has the density conversion button disabled, and nothing
        ' here enables it again.
        If (SourceMaterialObj.Geometry <> 0) Then
            BTN_DensityConversion.Enabled = False
        End If

        ' The density units combo must be filled before LoadEditPipeData looks up the stored
        ' density unit in it.
        UNITS.Load_Density_Units(CMB_MaterialDensityUnits)

        OriginalCustomIndex = 0
        ' Known temperature units are taken as the sign that the source already holds physical
        ' properties. Otherwise the new material keeps its defaults and gets only the source's
        ' name.
        If UnitsExist(SourceMaterialObj.TemperatureUnits) Then

            'A pipe material objects exists, and has been filled with properties.
            mvarMaterialObj.CopyMeFromPhysicalProperties(SourceMaterialObj)

            mvarMaterialObj.Name = SourceMaterialObj.Name
            LoadEditPipeData()
        Else

            'Need to initialize a pipe material object
            'Set up default pipe from the USC unit data head form...
            mvarMaterialObj.Name = SourceMaterialObj.Name
            TXT_Name.Text = mvarMaterialObj.Name
            CommonControls.EnableTextBox(TXT_Name, False, False, False)
        End If

        'The next step is to check the raw data set property of the source pipe object...
        RawDataObj = Nothing
        ' RawDataObj starts as an empty set and is filled only when the source has raw data.
        RawDataObj = New CRawDataSet

        ' Both conditions are evaluated, since And does not short-circuit. Data is loaded only
        ' when a set is present and the count is positive.
        If Not SourceMaterialObj.RawDataSet Is Nothing And SourceMaterialObj.NumRawDataSets > 0 Then
            '======================================================================================
            'A raw data set exist...
            '======================================================================================

            RawDataTable = SourceMaterialObj.RawDataSet

            '----------------------------------------------------------------------
            'Enter raw data into the TABLE form of data storage (display storage)
            '----------------------------------------------------------------------

            For DataIndex = 1 To RawDataTable.NumDataPoints
                'Load the temperature data into the first column of the data grid
                GRD_Data.TextMatrix(DataIndex + FirstDataRowOffset, 1) = CStr(RawDataTable.XValue(DataIndex))

                'Load the properties into the grid
                For col = 1 To GRD_Data.Cols - 1
                    ' Only columns whose Y group lies from 1 to NumYGroups get values. With
                    ' NumYGroups 1, column 2 is filled and column 3 (group 2) is blanked, while
                    ' columns 0 and 1 (indexes -1 and 0) are left alone.
                    If ColYRawDataIndex(col) > 0 And ColYRawDataIndex(col) <= RawDataTable.NumYGroups Then
                        'This column has data, and is a data column...
                        If RawDataTable.YValue(DataIndex, ColYRawDataIndex(col)) > GetSpecialOutputFlags(0, True) Then
                            ' Values not above GetSpecialOutputFlags(0, True) are treated as flags
                            ' and shown as an empty cell.
                            GRD_Data.TextMatrix(DataIndex + FirstDataRowOffset, col) = CStr(RawDataTable.YValue(DataIndex, ColYRawDataIndex(col)))
                        Else
                            'Flag value, set the text to a null string
                            GRD_Data.TextMatrix(DataIndex + FirstDataRowOffset, col) = ""
                        End If
                    ElseIf ColYRawDataIndex(col) > 0 Then
                        'This column is a data column, but there is no data...
                        GRD_Data.TextMatrix(DataIndex + FirstDataRowOffset, col) = ""
                    End If
                Next col
            Next DataIndex

            ' The grid holds the data as display text, and RawDataObj receives its own copy of the
            ' source set.
            RawDataTable = Nothing

            'All of the data is loaded, so copy the source data into the form data object...
            RawDataObj.CopyMeFrom(SourceMaterialObj.RawDataSet)

        End If


        '=====================================================================
        'Enter the units for each property column...
        '=====================================================================

        'Load in the temperature units...
        col = 1
        ' Units come from mvarMaterialObj, not the source. A source without known temperature
        ' units therefore shows the new material's own unit names, or the family's preferred units
        ' when those are unknown.
        GRD_Data.Cell(CellPropertySettings.flexcpText, 1, col) = GetColDataTypeStringForCol(col, False)
        DefaultUnitName = mvarMaterialObj.TemperatureUnits
        If UnitsExist(DefaultUnitName) Then
            GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col) = DefaultUnitName
            ColUnits(col) = DefaultUnitName
        Else
            'Load the name of the first unit in the family. This should be the default units...
            'Must use name, since fluid database is stored as custom file...
            DefaultUnitName = COMPDATA.ParameterData.PreferredUnits(ColUnitFamily(col))
            GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col) = DefaultUnitName
            ColUnits(col) = DefaultUnitName
        End If

        '==================================================================
        'Thermal conductivity units...
        '==================================================================
        col = 2
        ' Property columns check only that the unit exists, not that it belongs to the column's
        ' family as LoadFluidPropertyUnits does.
        GRD_Data.Cell(CellPropertySettings.flexcpText, 1, col) = GetColDataTypeStringForCol(col, False)
        'Load the name of the specific property units (preferred property units)...
        DefaultUnitName = mvarMaterialObj.PropertyUnits(ColPropertyObjIndex(col))
        If UnitsExist(DefaultUnitName) Then
            GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col) = DefaultUnitName
            ColUnits(col) = DefaultUnitName
        Else
            'Load the name of the first unit in the family. This should be the default units...
            'Must use name, since fluid database is stored as custom file...
            DefaultUnitName = COMPDATA.ParameterData.PreferredUnits(ColUnitFamily(col))
            GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col) = DefaultUnitName
            ColUnits(col) = DefaultUnitName
        End If


        '==========================================================================================
        'Bulk modulus units...
        '==========================================================================================
        col = 3
        ' Bulk modulus units are read from property 3 of the material through ColPropertyObjIndex.
        GRD_Data.Cell(CellPropertySettings.flexcpText, 1, col) = GetColDataTypeStringForCol(col, False)
        'Load the name of the specific property units (preferred property units)...
        DefaultUnitName = mvarMaterialObj.PropertyUnits(ColPropertyObjIndex(col))
        If UnitsExist(DefaultUnitName) Then
            GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col) = DefaultUnitName
            ColUnits(col) = DefaultUnitName
        Else
            'Load the name of the first unit in the family. This should be the default units...
            'Must use name, since fluid database is stored as custom file...
            DefaultUnitName = COMPDATA.ParameterData.PreferredUnits(ColUnitFamily(col))
            GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col) = DefaultUnitName
            ColUnits(col) = DefaultUnitName
        End If


        '-----------------------------------------------------------------------
        'Load the curve fit constants...
        '-----------------------------------------------------------------------
        With mvarMaterialObj
            ' The curve fit data of columns 2 and 3 come from material properties 1 and 3.
            For col = 2 To NumDataCols
                ColCurveFitConstants(col).CurveFitType = .CurveFitType(ColPropertyObjIndex(col))
                ' The list selection is set on each pass, so after the loop it shows the curve fit
                ' type of the last column, bulk modulus.
                LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(ColCurveFitConstants(col).CurveFitType)
                ' All five slots are zeroed first, so constants from a longer earlier fit do not
                ' linger. The copy then fills NumCurveFitConsts of them, and the slot array bounds
                ' that count to at most 5.
                For i = 0 To 4
                    ColCurveFitConstants(col).ConstVal(i) = 0.0#
                Next i
                ColCurveFitConstants(col).NumConstants = .NumCurveFitConsts(ColPropertyObjIndex(col))
                For i = 0 To .NumCurveFitConsts(ColPropertyObjIndex(col)) - 1
                    ColCurveFitConstants(col).ConstVal(i) = .CurveFitConstVal(ColPropertyObjIndex(col), i)
                Next i
            Next col
        End With

        ' The constants, graph and curve fit components are set up while LoadFlag is still True.
        DisplayConstants()
        UpdateGraph(-1)
        LoadCurveFitComponents()
        ' Column 2's data type, thermal conductivity, is marked as the item to fit.
        ItemSelectedToFitCurve(ColDataType(2)) = True


        ' Loading ends here, so UpdateEqn and the calls after it run with LoadFlag False.
        LoadFlag = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        UpdateEqn()
        SetConstantGridHeaders()
        ColorDataGridOptionalColumns()
        SizeGridGeneric(GRD_Data, 20, 0, False, False)

    End Sub



    ''' <summary>
    ''' Returns the lower X limit for graphs. Pump, non-pump junction, special valve, heat rate and
    ''' relief valve usages start at 0. Property usages with a non-negative mvarMinGraphX use the
    ''' smallest X in the grid with a margin: 200 gives 190, -40 gives -44, and 0 stays 0. Other
    ''' usages, and a negative mvarMinGraphX, keep mvarMinGraphX. Every result passes through
    ''' RoundNumber(MinXValue, -1, 1).
    ''' </summary>
    Private Function GetMinXAxisValue(ByRef LocalConstants() As Single, Optional ByRef NumConstants As Integer = 0) As Single
        Dim MinXValue As Single
        MinXValue = mvarMinGraphX

        Select Case mvarFormUsageType
            Case formusageEnum.formusagePump,
                 formusageEnum.formusageNonPumpJct,
                 formusageEnum.formusageSpecialValve,
                 formusageEnum.formusageHexHeatRate,
                 formusageEnum.formusageReliefValve
                MinXValue = 0.0#

            Case formusageEnum.formusageFluidProperties,
                formusageEnum.formusagePipeProperties,
                formusageEnum.formusageInsulationProperties,
                formusageEnum.formusageSolidProperties
                ' An enabled grid with no X values makes MinRawDataIndependentVar return 1.0E+30,
                ' which passes on here as 0.95E+30.
                If MinXValue >= 0.0# Then
                    MinXValue = MinRawDataIndependentVar()

                    'Allow for a little space under the curve...
                    If MinXValue > 0.0# Then
                        ' A positive minimum is scaled down by 5% and a negative one grown by 10%
                        ' in size, so either way the axis starts below the data.
                        MinXValue = 0.95 * MinXValue
                    Else
                        MinXValue = 1.1 * MinXValue
                    End If
                End If
        End Select


        GetMinXAxisValue = RoundNumber(MinXValue, -1, 1)

    End Function

    ''' <summary>
    ''' For the fluid properties usage, counts consecutive enthalpy or density table curves, up to
    ''' 10, and stops at the first missing one. With tables 0 and 1 present and table 2 missing, the
    ''' result is 2 even if table 3 is present. Every other usage or data type gives 0.
    ''' </summary>
    Private Function GetNumTableCurves(ByRef DataType As colDataTypeEnum) As Integer
        Dim ReturnValue As Integer
        Dim EnthalpyIndex As Integer, ColIndex As Integer

        ReturnValue = 0
        If mvarFormUsageType = formusageEnum.formusageFluidProperties Then

            Select Case DataType
                Case colDataTypeEnum.colDataTypeEnthalpyTable
                    ' A fluid shown with no enthalpy table columns (FirstEnthalpyCol 0) has no curves.
                    If FirstEnthalpyCol = 0 Then Exit Select
                    ' With XY interpolation, validity is checked per table index. Otherwise it is
                    ' checked per grid column, starting at FirstEnthalpyCol and stepping one
                    ' column per table.
                    If getCurveType() = curvefittypeEnums.curvefittypeXYInterpolation Then
                        For EnthalpyIndex = 0 To 9
                            If IsEnthalpyTableDataValid(EnthalpyIndex) = True Then
                                ReturnValue = ReturnValue + 1
                            Else
                                Exit For
                            End If
                        Next EnthalpyIndex
                    Else
                        For ColIndex = 0 To 9
                            If DataExistsForColumn(FirstEnthalpyCol + ColIndex, 0) = True Then
                                ReturnValue = ReturnValue + 1
                            Else
                                Exit For
                            End If
                        Next ColIndex

                    End If

                Case colDataTypeEnum.colDataTypeDensityTable
                    ' A fluid shown with no density table columns (FirstDensityCol 0) has no curves.
                    If FirstDensityCol = 0 Then Exit Select
                    ' The density count follows the same rule as enthalpy, with FirstDensityCol as
                    ' the first table column.
                    If getCurveType() = curvefittypeEnums.curvefittypeXYInterpolation Then
                        For EnthalpyIndex = 0 To 9
                            If IsDensityTableDataValid(EnthalpyIndex) = True Then
                                ReturnValue = ReturnValue + 1
                            Else
                                Exit For
                            End If
                        Next EnthalpyIndex
                    Else
                        For ColIndex = 0 To 9
                            If DataExistsForColumn(FirstDensityCol + ColIndex, 0) = True Then
                                ReturnValue = ReturnValue + 1
                            Else
                                Exit For
                            End If
                        Next ColIndex
                    End If
            End Select
        End If


        GetNumTableCurves = ReturnValue
    End Function
    '-------------------------------------------------------------
    'This function determines the minimum independant variable (temperature)
    'in the raw data...
    '-------------------------------------------------------------
    Private Function MinRawDataIndependentVar() As Single
        ' Scans column 1 of the data rows for the smallest X, skipping blank cells. An enabled
        ' grid with no X values returns the 1.0E+30 start value, and a disabled grid returns 0.
        Dim row As Integer
        Dim value As Single
        Dim ReturnValue As Single

        If GRD_Data.Enabled Then
            ReturnValue = 1.0E+30#

            ' Data rows begin just after the frozen rows, at FirstDataRowOffset + 1.
            With GRD_Data
                For row = FirstDataRowOffset + 1 To .Rows - 1
                    If Len(.TextMatrix(row, 1)) > 0 Then
                        value = CSingle(.TextMatrix(row, 1), False, False)
                        ReturnValue = Minimum(ReturnValue, value)
                    End If
                Next row
            End With
        Else
            ReturnValue = 0.0#
        End If

        MinRawDataIndependentVar = ReturnValue
    End Function

    ''' <summary>
    ''' Maps chart indexes 0 to 4 to GRA_Curve_0 to GRA_Curve_4, and any other index to GRA_Curve_0.
    ''' Both Show routines call it before they set NumDataCharts, so it runs over the chart count
    ''' from the previous setup.
    ''' </summary>
    Private Sub ClearGraphs()
        Dim index As Integer
        Dim GraphObj As C1Chart

        For index = 0 To NumDataCharts - 1
            Select Case index
                Case 0
                    GraphObj = GRA_Curve_0
                Case 1
                    GraphObj = GRA_Curve_1
                Case 2
                    GraphObj = GRA_Curve_2
                Case 3
                    GraphObj = GRA_Curve_3
                Case 4
                    GraphObj = GRA_Curve_4
                Case Else
                    GraphObj = GRA_Curve_0
            End Select
        Next index
    End Sub

    ''' <summary>
    ''' Checks a custom fluid in this order: a name is present; the name is not used by another
    ''' custom fluid; the temperature limits are present and ordered, tested only with temperature
    ''' selected; viscosity and specific heat data exist; molecular weight is above zero; the
    ''' reference enthalpy and temperature are present. A failure moves focus to its box when that
    ''' box is enabled and visible.
    ''' </summary>
    Private Function CheckFluidPropsComplete() As Boolean
        If EXE_Mode Then On Error Resume Next

        Dim ReturnValue As Boolean
        Dim ErrMessage As String = ""
        ReturnValue = False

        '==========================================================================
        'Check that a fluid name has been assigned
        '==========================================================================
        If Len(TXT_Name.Text) = 0 Then
            With TXT_Name
                If .Enabled And .Visible Then .Focus()
            End With
            ' Only an empty name fails. Unlike the insulation and material checks, the text is not
            ' trimmed, so a name made of spaces passes here.
            ErrMessage = "No fluid name has been assigned yet."
        ElseIf CUSTOM.GetCustomFluidIndex(TXT_Name.Text) > 0 And CUSTOM.GetCustomFluidIndex(TXT_Name.Text) <> OriginalCustomIndex Then
            '==========================================================================
            'Check that the name has not already been assigned
            '==========================================================================
            With TXT_Name
                If .Enabled And .Visible Then .Focus()
            End With
            ' A name found at a positive custom index passes only when that index equals
            ' OriginalCustomIndex. A fluid being edited at index 3 keeps its name when
            ' OriginalCustomIndex is 3, and an index of 0 or below counts as unused.
            ErrMessage = "That fluid name has already been assigned. Cannot accept duplicates."
        End If

        '==========================================================================
        'Check that a valid maximum and minimum temperature have been entered
        '==========================================================================
        If Len(ErrMessage) > 0 Then
            '==========================================================================
            'Error was found, can not accept data as entered
            '==========================================================================
        ElseIf Len(TXT_MaxTemp.Text) = 0 And CMB_FluidPropertyIndependentVariable.AFTListSelectedValue = FluidIndVarTemperature Then
            ' Reached only when the name checks passed. The empty branch above keeps a name
            ' message from being replaced by a later check.
            With TXT_MaxTemp
                If .Enabled And .Visible Then .Focus()
            End With
            ErrMessage = "A maximum temperature has not been specified."
        ElseIf Len(TXT_MinTemp.Text) = 0 And CMB_FluidPropertyIndependentVariable.AFTListSelectedValue = FluidIndVarTemperature Then
            With TXT_MinTemp
                If .Enabled And .Visible Then .Focus()
            End With
            ErrMessage = "A minimum temperature has not been specified."
        ElseIf CSingle(TXT_MinTemp.Text, False, False) > CSingle(TXT_MaxTemp.Text, False, False) And CMB_FluidPropertyIndependentVariable.AFTListSelectedValue = FluidIndVarTemperature Then
            ' Equal limits pass, and only a minimum strictly above the maximum fails.
            With TXT_MinTemp
                If .Enabled And .Visible Then .Focus()
            End With
            ErrMessage = "Minimum temperature is greater than the maximum."
        ElseIf DataExistsForColumn(GetGridColForDataType(colDataTypeEnum.colDataTypeViscosity), 0) = False Then '----------------------------------
            'Check that the necessary properties have been defined
            'Viscosity
            ErrMessage = "All viscosity constants are zero."
        ElseIf DataExistsForColumn(GetGridColForDataType(colDataTypeEnum.colDataTypeSpecificHeat), 0) = False Then
            'Specific heat
            ErrMessage = "All specific heat constants are zero."
        ElseIf CSingle(GRD_FluidConstants.TextMatrix(1, 1), False, False) <= 0.0# Then
            'Molecular weight
            ErrMessage = "Molecular weight data not entered."
        ElseIf Len(TXT_RefEnthalpy.Text) = 0 Then
            'Reference enthalpy
            ErrMessage = "Reference enthalpy data not entered."
        ElseIf Len(TXT_RefTemp.Text) = 0 Then
            'Reference temperature
            ErrMessage = "Reference temperature data not entered."
        End If

        If Len(ErrMessage) > 0 Then
            ' The message names only the first failed check.
            MsgBox(ErrMessage, MsgBoxStyle.Exclamation, AFTAppName)
            ReturnValue = False
        Else
            ReturnValue = True
        End If

        CheckFluidPropsComplete = ReturnValue

    End Function
    ''' <summary>
    ''' Checks a insulation before it is accepted: a name, a maximum and minimum temperature in order,
    ''' and data for its thermal conductivity column. A failed check is shown and returns False.
    ''' </summary>
    Private Function CheckInsulationPropsComplete() As Boolean
        Dim ErrMessage As String = ""

        If EXE_Mode Then On Error Resume Next

        ' The name is trimmed first, so a name made only of spaces fails. The temperature checks
        ' apply whatever the independent variable, and there is no duplicate-name check.
        If Len(Trim(TXT_Name.Text)) = 0 Then
            If TXT_Name.Enabled And TXT_Name.Visible Then TXT_Name.Focus()
            ErrMessage = "No insulation name has been assigned yet."
        ElseIf Len(TXT_MaxTemp.Text) = 0 Then
            If TXT_MaxTemp.Enabled And TXT_MaxTemp.Visible Then TXT_MaxTemp.Focus()
            ErrMessage = "A maximum temperature has not been specified."
        ElseIf Len(TXT_MinTemp.Text) = 0 Then
            If TXT_MinTemp.Enabled And TXT_MinTemp.Visible Then TXT_MinTemp.Focus()
            ErrMessage = "A minimum temperature has not been specified."
        ElseIf CSingle(TXT_MinTemp.Text, False, False) > CSingle(TXT_MaxTemp.Text, False, False) Then
            ' Equal minimum and maximum temperatures pass.
            If TXT_MinTemp.Enabled And TXT_MinTemp.Visible Then TXT_MinTemp.Focus()
            ErrMessage = "Minimum temperature is greater than the maximum."
        ElseIf DataExistsForColumn(GetGridColForDataType(colDataTypeEnum.colDataTypeThermalConductivity), 0) = False Then
            ErrMessage = "No thermal conductivity data has been entered."
        End If

        If Len(ErrMessage) > 0 Then
            MsgBox(ErrMessage, MsgBoxStyle.Exclamation, AFTAppName)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Checks a pipe material before it is accepted: a name, a maximum and minimum temperature in order,
    ''' and data for its thermal conductivity column. A failed check is shown and returns False.
    ''' </summary>
    Private Function CheckMaterialPropsComplete() As Boolean
        Dim ErrMessage As String = ""

        If EXE_Mode Then On Error Resume Next

        ' These checks match the insulation checks step for step and differ only in the name
        ' message.
        If Len(Trim(TXT_Name.Text)) = 0 Then
            If TXT_Name.Enabled And TXT_Name.Visible Then TXT_Name.Focus()
            ErrMessage = "No pipe material name has been assigned yet."
        ElseIf Len(TXT_MaxTemp.Text) = 0 Then
            If TXT_MaxTemp.Enabled And TXT_MaxTemp.Visible Then TXT_MaxTemp.Focus()
            ErrMessage = "A maximum temperature has not been specified."
        ElseIf Len(TXT_MinTemp.Text) = 0 Then
            If TXT_MinTemp.Enabled And TXT_MinTemp.Visible Then TXT_MinTemp.Focus()
            ErrMessage = "A minimum temperature has not been specified."
        ElseIf CSingle(TXT_MinTemp.Text, False, False) > CSingle(TXT_MaxTemp.Text, False, False) Then
            If TXT_MinTemp.Enabled And TXT_MinTemp.Visible Then TXT_MinTemp.Focus()
            ErrMessage = "Minimum temperature is greater than the maximum."
        ElseIf DataExistsForColumn(GetGridColForDataType(colDataTypeEnum.colDataTypeThermalConductivity), 0) = False Then
            ErrMessage = "No thermal conductivity data has been entered."
        End If

        If Len(ErrMessage) > 0 Then
            MsgBox(ErrMessage, MsgBoxStyle.Exclamation, AFTAppName)
            Return False
        End If

        Return True

    End Function


    ''' <summary>
    ''' Fills the name, the temperature limits and the density of a pipe material that already has
    ''' physical properties (mvarMaterialObj), the controls XferPipeMaterialDataFromForm reads
    ''' besides the grid: the density is property 0's single constant, in its units.
    ''' </summary>
    Private Sub LoadEditPipeData()
        Dim Found As Boolean

        If EXE_Mode Then On Error Resume Next

        With mvarMaterialObj
            TXT_Name.Text = .Name
            TXT_MaxTemp.Text = ToSTR(.MaxTemp)
            TXT_MinTemp.Text = ToSTR(.MinTemp)

            TXT_MaterialDensity.Text = ""
            ' The density box stays empty unless the stored unit is known and
            ' Change_ComboBox_ListIndex finds it in CMB_MaterialDensityUnits, which
            ' ShowPipeMaterialData fills beforehand.
            If UnitsExist(.PropertyUnits(0)) Then
                Found = Change_ComboBox_ListIndex(CMB_MaterialDensityUnits, .PropertyUnits(0), False, False, False)
                If Found Then TXT_MaterialDensity.Text = ToSTR(.CurveFitConstVal(0, 0))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Opens the form on the physical properties of an insulation (the insulation list's edit and
    ''' new buttons): the temperature and thermal conductivity columns with their raw data, units
    ''' and curve fit, and the name, temperature limits and density boxes. With LocalEditMode the
    ''' insulation's stored data is loaded; a new insulation starts empty.
    ''' XferInsulationDataFromForm stores the form back.
    ''' </summary>
    Public Sub ShowInsulationPropertyData(ByRef SourceForm As System.Windows.Forms.Form, ByRef SourceInsulationObj As CInsulation, ByVal LocalEditMode As Boolean)
        ' When EXE_Mode is set, failing statements are skipped, as in the pipe routine.
        If EXE_Mode Then On Error Resume Next

        Dim DataIndex As Integer, col As Integer, i As Integer
        Dim DefaultUnitName As String
        Dim RawDataTable As CRawDataSet
        Dim Found As Boolean

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.HelpContextID = 526

        LoadFormControls()

        ClearGraphs()

        ' LoadFlag is held True until the constants are loaded, as in ShowPipeMaterialData.
        LoadFlag = True

        ' The form edits its own new CInsulation rather than SourceInsulationObj.
        mvarInsulationObj = Nothing
        mvarInsulationObj = New CInsulation

        PumpConfigDataStatus = ConfigStatus.statusNONE

        OPT_ConfigurationMethod_Simple.Checked = True

        mvarFormUsageType = formusageEnum.formusageInsulationProperties
        mvarConfigType = pumpconfigtype.configOther
        mvarCurrentConfig = 0

        ' Columns: 0 the count, 1 the temperature, 2 the thermal conductivity (property 1, the
        ' insulation's curve fit property).
        NumDataCols = 2

        ReDim ColDataType(NumDataCols)
        ReDim ColEditType(NumDataCols)
        ReDim ColUnitFamily(NumDataCols)
        ReDim ColUnits(NumDataCols)
        ReDim ColCurveFitConstants(NumDataCols)

        ReDim ColDependantType(NumDataCols)
        ReDim ColYRawDataIndex(NumDataCols)
        ReDim ColPropertyObjIndex(NumDataCols)

        ' Each data column starts as a polynomial with no constants and five slots, indexes 0 to
        ' 4.
        For i = 1 To NumDataCols
            ColCurveFitConstants(i).NumConstants = 0
            ColCurveFitConstants(i).CurveFitType = curvefittypeEnums.curvefittypePolynomial
            ReDim ColCurveFitConstants(i).ConstVal(4)
        Next i

        col = 0
        ColDataType(col) = colDataTypeEnum.colDataTypeCount
        ColEditType(col) = colEditTypeEnum.colEditFixed
        ColDependantType(col) = colDependantTypeEnum.colNotCurveFit
        ColYRawDataIndex(col) = -1
        ColPropertyObjIndex(col) = -1

        col = col + 1
        ColDataType(col) = colDataTypeEnum.colDataTypeTemperature
        ColEditType(col) = colEditTypeEnum.colEditYes
        ' The unit families here come from the named constants TEMPERATURE_UNITS and
        ' CONDUCTIVITY_UNITS.
        ColUnitFamily(col) = TEMPERATURE_UNITS
        ColDependantType(col) = colDependantTypeEnum.colIndependantX
        ColYRawDataIndex(col) = 0
        ColPropertyObjIndex(col) = -1

        col = col + 1
        ColDataType(col) = colDataTypeEnum.colDataTypeThermalConductivity
        ColEditType(col) = colEditTypeEnum.colEditYes
        ColUnitFamily(col) = CONDUCTIVITY_UNITS
        ColDependantType(col) = colDependantTypeEnum.colDependantY
        ColYRawDataIndex(col) = 1
        ColPropertyObjIndex(col) = 1

        ' A single chart plots conductivity, column 2, against temperature, column 1.
        NumDataCharts = 1
        ReDim DataChartDefinition(NumDataCharts - 1)
        With DataChartDefinition(0)
            .ChartOrder = 0
            .NumYCols = 1
            ReDim .YCol(.NumYCols)
            ReDim .YOnRight(.NumYCols)
            ReDim .YDataOnly(.NumYCols)
            ReDim .ShowYAxisText(.NumYCols)

            .XCol = 1 'this is temperature
            .YCol(1) = 2
            .YOnRight(1) = False
            .YDataOnly(1) = False
            .ShowYAxisText(1) = True

            .TabCaption = GetColDataTypeStringForCol(.YCol(1), False)
            .Title = ""
        End With

        Me.Width = 650
        Me.Height = 550
        Me.MinimumSize = New System.Drawing.Size(New System.Drawing.Point(485, 450))
        GRD_Data.FrozenRows = 2
        ' With two frozen rows, raw data point 1 goes to grid row 3.
        FirstDataRowOffset = GRD_Data.FrozenRows

        SizeGrid(True, True)

        ArrangeForm()

        Me.Text = "Insulation Physical Properties"

        UNITS.Load_Density_Units(CMB_MaterialDensityUnits)

        ' OriginalCustomIndex and RawDataObj are reset before the edit branch, so a new insulation
        ' starts with an empty raw data set.
        OriginalCustomIndex = 0
        RawDataObj = Nothing
        RawDataObj = New CRawDataSet

        ' Only in edit mode are the properties, name, limits, density and raw data copied. A new
        ' insulation keeps the defaults of the fresh CInsulation and an empty name.
        If LocalEditMode Then
            mvarInsulationObj.CopyMeFromPhysicalProperties(SourceInsulationObj)
            mvarInsulationObj.Name = SourceInsulationObj.Name

            With mvarInsulationObj
                TXT_Name.Text = .Name
                TXT_MaxTemp.Text = ToSTR(.MaxTemp)
                TXT_MinTemp.Text = ToSTR(.MinTemp)
                ' The density is property 0's single constant, in its units.
                TXT_MaterialDensity.Text = ""
                If UnitsExist(.PropertyUnits(0)) Then
                    Found = Change_ComboBox_ListIndex(CMB_MaterialDensityUnits, .PropertyUnits(0), False, False, False)
                    If Found Then TXT_MaterialDensity.Text = ToSTR(.CurveFitConstant(0, 0))
                End If
            End With

            If Not SourceInsulationObj.RawDataSet Is Nothing And SourceInsulationObj.NumRawDataSets > 0 Then
                RawDataTable = SourceInsulationObj.RawDataSet
                For DataIndex = 1 To RawDataTable.NumDataPoints
                    GRD_Data.TextMatrix(DataIndex + FirstDataRowOffset, 1) = CStr(RawDataTable.XValue(DataIndex))
                    ' The loop starts at column 2, because column 1 was written from XValue.
                    ' Unlike the pipe routine, a column whose group exceeds NumYGroups is left as
                    ' it is rather than blanked.
                    For col = 2 To NumDataCols
                        If ColYRawDataIndex(col) > 0 And ColYRawDataIndex(col) <= RawDataTable.NumYGroups Then
                            If RawDataTable.YValue(DataIndex, ColYRawDataIndex(col)) > GetSpecialOutputFlags(0, True) Then
                                GRD_Data.TextMatrix(DataIndex + FirstDataRowOffset, col) = CStr(RawDataTable.YValue(DataIndex, ColYRawDataIndex(col)))
                            Else
                                GRD_Data.TextMatrix(DataIndex + FirstDataRowOffset, col) = ""
                            End If
                        End If
                    Next col
                Next DataIndex
                RawDataTable = Nothing
                ' The grid holds display text, and RawDataObj gets its own copy of the source set.
                RawDataObj.CopyMeFrom(SourceInsulationObj.RawDataSet)
            End If
        Else
            TXT_Name.Text = ""
        End If

        ' The units of each column: the insulation's own, else the preferred units of the family.
        For col = 1 To NumDataCols
            GRD_Data.Cell(CellPropertySettings.flexcpText, 1, col) = GetColDataTypeStringForCol(col, False)
            If col = 1 Then
                DefaultUnitName = mvarInsulationObj.TemperatureUnits
            Else
                DefaultUnitName = mvarInsulationObj.PropertyUnits(ColPropertyObjIndex(col))
            End If
            ' Only existence is checked. An unknown name falls back to the family's preferred
            ' units, the same rule the pipe routine spells out for each column.
            If Not UnitsExist(DefaultUnitName) Then DefaultUnitName = COMPDATA.ParameterData.PreferredUnits(ColUnitFamily(col))
            GRD_Data.Cell(CellPropertySettings.flexcpText, 2, col) = DefaultUnitName
            ColUnits(col) = DefaultUnitName
        Next col

        ' The curve fit constants of the conductivity.
        With mvarInsulationObj
            For col = 2 To NumDataCols
                ColCurveFitConstants(col).CurveFitType = .CurveFitType(ColPropertyObjIndex(col))
                ' With one property column, the list ends on the conductivity's curve fit type.
                LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(ColCurveFitConstants(col).CurveFitType)
                For i = 0 To 4
                    ColCurveFitConstants(col).ConstVal(i) = 0.0#
                Next i
                ' As in the pipe routine, the five constant slots bound NumCurveFitConsts to at
                ' most 5.
                ColCurveFitConstants(col).NumConstants = .NumCurveFitConsts(ColPropertyObjIndex(col))
                For i = 0 To .NumCurveFitConsts(ColPropertyObjIndex(col)) - 1
                    ColCurveFitConstants(col).ConstVal(i) = .CurveFitConstant(ColPropertyObjIndex(col), i)
                Next i
            Next col
        End With

        DisplayConstants()
        UpdateGraph(-1)
        LoadCurveFitComponents()
        ItemSelectedToFitCurve(ColDataType(2)) = True

        LoadFlag = False

        UpdateEqn()
        SetConstantGridHeaders()
        ColorDataGridOptionalColumns()
        SizeGridGeneric(GRD_Data, 20, 0, False, False)
        ' The cursor is set back to the default once everything is loaded.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
End Class
