' Builds the captions for the data grid columns and uses them to lay out the data grid, the chart
' tabs and the grid of curve fit constants. It also reads X-Y points out of the grid for fitting,
' lists and highlights the pump configurations in a tree, and handles the form's buttons, options
' and grid context menu. All of this works from shared per-column arrays (ColDataType,
' ColEditType, ColDependantType, ColCurveFitConstants, ColPropertyObjIndex, ColUnits), indexed 1
' To NumDataCols, with column 0 of GRD_Data kept for row headers. Those arrays and
' NumDataCharts/DataChartDefinition must be filled before ArrangeForm,
' ColorDataGridOptionalColumns or DisplayConstants run, since each one only reads them. Short
' captions for pressure-table columns also read GRD_PressDensity and GRD_PressEnthalpy, so those
' grids need their rows in place first.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports SharedCode
Imports RENVEVIAListBoxControl
Imports C1.Win.C1List
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1Chart
Imports System.Runtime.InteropServices

Partial Friend Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form

#Region "Member Variables and Private Methods"

    '=========================================================================
	' frmCurveFitConfiguration
    ' Supports configuration of X-Y component curve fitting, pump data processing,
    ' and pressure vs. density curve fitting
	'=========================================================================

    '---member function to get the corresponding text to a data type
    Private Function GetColDataTypeStringForCol(ByVal nCol As Integer, Optional ByRef ShortForm As Boolean = False) As String
        ' returns a short name for the column data type selected

        Dim nRow As Integer
        Dim s As String

        ' Two parallel Select blocks: the long form gives full names for headers and captions, and
        ' the short form (ShortForm = True) gives symbols. Library text calls get a third argument
        ' of 0 in the long form and 1 in the short form; the flow text call likewise gets 0 or 1
        ' as its second argument.
        If ShortForm = False Then
            Select Case ColDataType(nCol)
                Case colDataTypeEnum.colDataTypeCount
                    s = "Item Count"
                Case colDataTypeEnum.colDataTypeVolMassFlow
                    s = JUNCTION.FlowParameterText(FlowType, 0)
                Case colDataTypeEnum.colDataTypeHeadPressure
                    ' The second argument picks the pressure wording: 1 for pump usage, 2 for a
                    ' relief valve when UsePressureNotDeltaP is set, and 0 in every other case.
                    ' The short form below only distinguishes pump usage.
                    If (mvarFormUsageType = formusageEnum.formusagePump) Then
                        s = JUNCTION.PressureParameterText(PressureType, 1, 0, False)
                    Else
                        If (mvarFormUsageType = formusageEnum.formusageReliefValve) Then
                            If (UsePressureNotDeltaP = True) Then
                                s = JUNCTION.PressureParameterText(PressureType, 2, 0, False)
                            Else
                                s = JUNCTION.PressureParameterText(PressureType, 0, 0, False)
                            End If
                        Else
                            s = JUNCTION.PressureParameterText(PressureType, 0, 0, False)
                        End If
                    End If
                Case colDataTypeEnum.colDataTypeNPSH
                    s = JUNCTION.PressureParameterText(PressureType, 0, 0, True)
                Case colDataTypeEnum.colDataTypeEffPower
                    s = JUNCTION.EfficiencyParameterText(PowerType, 0)
                Case colDataTypeEnum.colDataTypeKVariable
                    s = "K Value"
                Case colDataTypeEnum.colDataTypeCvVariable
                    s = "Cv Value"
                Case colDataTypeEnum.colDataTypeKvVariable
                    s = "Kv Value"
                Case colDataTypeEnum.colDataTypeHeatRate
                    s = "Heat Rate"
                Case colDataTypeEnum.colDataTypeSpecificHeat
                    s = "Specific Heat"
                ' The plain density column and the density table columns share one long caption;
                ' only the short form tells the table columns apart, by their pressure.
                Case colDataTypeEnum.colDataTypeDensity, colDataTypeEnum.colDataTypeDensityTable
                    s = "Density"
                Case colDataTypeEnum.colDataTypeEnthalpyTable
                    s = "Enthalpy"
                Case colDataTypeEnum.colDataTypeRidityCoeff
                    s = "Rigidity Coefficient"
                Case colDataTypeEnum.colDataTypeShearRate
                    s = "Shear Rate"
                Case colDataTypeEnum.colDataTypeShearStress
                    s = "Shear Stress"
                Case colDataTypeEnum.colDataTypeLogShearRate
                    ' Only NSL power law usage wraps the corrected shear rate caption in Log(...);
                    ' other usages get the same expression without it.
                    If (mvarFormUsageType = formusageEnum.formusageNSLPowerLaw) Then
                        s = "Log(Shear Rate * (1+3n)/4n)"
                    Else
                        s = "Shear Rate * (1+3n)/4n)"
                    End If
                Case colDataTypeEnum.colDataTypeLogShearStress
                    s = "Log(Shear Stress)"
                Case colDataTypeEnum.colDataTypeSolidRatio
                    s = "Solid Ratio"
                Case colDataTypeEnum.colDataTypeTemperature
                    s = "Temperature"
                Case colDataTypeEnum.colDataTypeThermalConductivity
                    s = "Thermal Conductivity"
                Case colDataTypeEnum.colDataTypeVaporPressure
                    s = "Vapor Pressure"
                Case colDataTypeEnum.colDataTypeViscosity
                    s = "Viscosity"
                Case colDataTypeEnum.colDataTypeBulkModulus
                    ' One data type serves two meanings: bulk modulus (short "K") for fluid
                    ' properties, and modulus of elasticity (short "E") for every other usage.
                    If (mvarFormUsageType = formusageEnum.formusageFluidProperties) Then
                        s = "Bulk Modulus"
                    Else
                        s = "Modulus of Elasticity"
                    End If
                Case colDataTypeEnum.colDataTypePoissonRatio
                    s = "Poisson Ratio"
                Case colDataTypeEnum.colDataTypeTime
                    s = "Time"
                Case colDataTypeEnum.colDataTypeYieldStress
                    s = "Yield Stress"
                ' Any type not listed gives an empty caption, so that column's header cell is left
                ' blank.
                Case Else
                    s = ""
            End Select
        Else
            Select Case ColDataType(nCol)
                Case colDataTypeEnum.colDataTypeCount
                    s = "Count"
                Case colDataTypeEnum.colDataTypeVolMassFlow
                    s = JUNCTION.FlowParameterText(FlowType, 1)
                Case colDataTypeEnum.colDataTypeHeadPressure
                    If (mvarFormUsageType = formusageEnum.formusagePump) Then
                        s = JUNCTION.PressureParameterText(PressureType, 1, 1, False)
                    Else
                        s = JUNCTION.PressureParameterText(PressureType, 0, 1, False)
                    End If
                Case colDataTypeEnum.colDataTypeNPSH
                    s = JUNCTION.PressureParameterText(PressureType, 0, 1, True)
                Case colDataTypeEnum.colDataTypeEffPower
                    ' Efficiency/power uses the same index 0 in both forms, so its short caption
                    ' matches the long one.
                    s = JUNCTION.EfficiencyParameterText(PowerType, 0)
                Case colDataTypeEnum.colDataTypeKVariable
                    s = "K"
                Case colDataTypeEnum.colDataTypeCvVariable
                    s = "Cv"
                Case colDataTypeEnum.colDataTypeKvVariable
                    s = "Kv"
                Case colDataTypeEnum.colDataTypeHeatRate
                    s = "q"
                Case colDataTypeEnum.colDataTypeDensity
                    s = "Rho"
                Case colDataTypeEnum.colDataTypeEnthalpyTable
                    ' Enthalpy table columns map one-to-one onto rows of GRD_PressEnthalpy, with
                    ' the first enthalpy column matching pressure row 1. Example: FirstEnthalpyCol
                    ' = 5 and nCol = 7 give nRow = 3, and the caption is "H @ P=" plus the trimmed
                    ' text in column 1 of that row (e.g. "H @ P=100"), or "H @ P3" when that cell
                    ' is blank. This relies on the pressure grid having at least nRow rows.
                    nRow = nCol - FirstEnthalpyCol + 1
                    If (GRD_PressEnthalpy.TextMatrix(nRow, 1).Trim.Length > 0) Then
                        s = "H @ P=" & GRD_PressEnthalpy.TextMatrix(nRow, 1).Trim
                    Else
                        s = "H @ P" & nRow.ToString
                    End If
                Case colDataTypeEnum.colDataTypeDensityTable
                    ' Same mapping for density table columns against GRD_PressDensity:
                    ' FirstDensityCol maps to pressure row 1, and a blank pressure cell falls back
                    ' to "Rho @ P" plus the row number.
                    nRow = nCol - FirstDensityCol + 1
                    If (GRD_PressDensity.TextMatrix(nRow, 1).Trim.Length > 0) Then
                        s = "Rho @ P=" & GRD_PressDensity.TextMatrix(nRow, 1).Trim
                    Else
                        s = "Rho @ P" & nRow.ToString
                    End If
                Case colDataTypeEnum.colDataTypeRidityCoeff
                    s = "Rig. Coef."
                Case colDataTypeEnum.colDataTypeShearRate
                    s = "8V/D"
                Case colDataTypeEnum.colDataTypeShearStress
                    s = "Tau"
                Case colDataTypeEnum.colDataTypeLogShearRate
                    s = "Log(8V/D*(1+3n)/4n)"
                Case colDataTypeEnum.colDataTypeLogShearStress
                    s = "Log(Tau)"
                Case colDataTypeEnum.colDataTypeSolidRatio
                    s = "% Solid"
                Case colDataTypeEnum.colDataTypeSpecificHeat
                    s = "cp"
                Case colDataTypeEnum.colDataTypeTemperature
                    s = "T"
                Case colDataTypeEnum.colDataTypeThermalConductivity
                    s = "k"
                Case colDataTypeEnum.colDataTypeVaporPressure
                    s = "Pv"
                Case colDataTypeEnum.colDataTypeViscosity
                    s = "Mu"
                Case colDataTypeEnum.colDataTypeBulkModulus
                    If (mvarFormUsageType = formusageEnum.formusageFluidProperties) Then
                        s = "K"
                    Else
                        s = "E"
                    End If
                Case colDataTypeEnum.colDataTypePoissonRatio
                    s = "nu"
                Case colDataTypeEnum.colDataTypeTime
                    s = "t"
                Case colDataTypeEnum.colDataTypeYieldStress
                    s = "Yld Stress"
                Case Else
                    s = ""
            End Select
        End If

        Return s

    End Function
    ''' <summary>
    ''' Lays GRD_Data out for the column arrays: one column per data column, its name in the
    ''' header row and hidden columns hidden; and shows the chart tabs of the charts defined
    ''' (NumDataCharts), with their captions.
    ''' </summary>
    Private Sub ArrangeForm()
        Dim Col As Integer
        Dim ChartIndex As Integer

        ' In EXE_Mode any run-time error is skipped and the next statement runs; outside it,
        ' errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        With GRD_Data
            ' Column 0 holds row headers, so the grid needs NumDataCols + 1 columns; the count is
            ' assigned only when it differs from the current one.
            If .Cols <> NumDataCols + 1 Then .Cols = NumDataCols + 1
            For Col = 1 To NumDataCols
                .TextMatrix(0, Col) = GetColDataTypeStringForCol(Col, False)
                ' Visibility is set on every pass, so a column whose edit type stops being hidden
                ' is shown again when this runs.
                .ColHidden(Col) = (ColEditType(Col) = colEditTypeEnum.colEditHidden)
            Next Col
        End With

        ' ChartIndex counts chart tabs from 0, starting at FirstTabIndexForCharts. Example: 8 tab
        ' pages, FirstTabIndexForCharts = 2 and NumDataCharts = 3 give ChartIndex 0..5, so tabs
        ' 2-4 are shown with their captions and tabs 5-7 are hidden.
        For ChartIndex = 0 To TAB_Data.TabPages.Count - 1 - FirstTabIndexForCharts
            With TAB_Data.TabPages.Item(FirstTabIndexForCharts + ChartIndex)
                If ChartIndex < NumDataCharts Then
                    .TabVisible = True
                    .Text = DataChartDefinition(ChartIndex).TabCaption
                Else
                    .TabVisible = False
                End If
            End With
        Next ChartIndex

    End Sub

    ''' <summary>
    ''' Tints the data cells of the optional columns, so they read as not required; the other
    ''' data columns keep the window colour.
    ''' </summary>
    Private Sub ColorDataGridOptionalColumns()
        Dim Col As Integer

        If EXE_Mode Then On Error Resume Next

        With GRD_Data
            ' Data rows start at FirstDataRowOffset + 1; when the grid has none, the cell range
            ' would be empty, so nothing is coloured.
            If .Rows <= FirstDataRowOffset + 1 Then Exit Sub
            For Col = 1 To NumDataCols
                If ColEditType(Col) = colEditTypeEnum.colEditOptional Then
                    ' One Cell call sets the back colour for the whole run of data rows in the
                    ' column.
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, FirstDataRowOffset + 1, Col, .Rows - 1, Col) = System.Drawing.Color.LightYellow
                Else
                    ' Non-optional columns are reset explicitly, so a column that stops being
                    ' optional loses its tint when this runs again.
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, FirstDataRowOffset + 1, Col, .Rows - 1, Col) = System.Drawing.SystemColors.Window
                End If
            Next Col
        End With

    End Sub

    ''' <summary>
    ''' Shows the curve fit constants of every fitted column in GRD_Constants: a caption row with
    ''' the column name, then one row per constant (a, b, c, ...). A constant row's RowData is
    ''' column * 100 + constant index, which GRD_Constants_ValidateEdit writes back; caption rows
    ''' carry 0.
    ''' </summary>
    Private Sub DisplayConstants()
        Dim Col As Integer
        Dim ConstIndex As Integer
        Dim Row As Integer

        If EXE_Mode Then On Error Resume Next

        With GRD_Constants
            ' The grid is cut back to its header row and rebuilt from scratch on every call, so
            ' stale rows from an earlier fit never remain.
            .Rows = 1
            .Cols = 2
            .TextMatrix(0, 0) = "Constant"
            .TextMatrix(0, 1) = "Value"
            For Col = 1 To NumDataCols
                ' Only dependent (Y) columns carry fitted constants; independent columns are never
                ' listed.
                If ColDependantType(Col) = colDependantTypeEnum.colDependantY Then
                    With ColCurveFitConstants(Col)
                        ' Columns with no constants and interpolated X-Y fits are not listed.
                        ' Inside this With, grid members are named in full because the With target
                        ' is the constants record.
                        If .NumConstants > 0 And .CurveFitType <> curvefittypeEnums.curvefittypeXYInterpolation Then
                            Row = GRD_Constants.Rows
                            ' Adds a caption row plus one row per constant. Example: Rows = 1 and
                            ' 3 constants give a caption at row 1, constants at rows 2-4, and Rows
                            ' = 5.
                            GRD_Constants.Rows = Row + .NumConstants + 1
                            GRD_Constants.TextMatrix(Row, 0) = GetColDataTypeStringForCol(Col, False)
                            GRD_Constants.TextMatrix(Row, 1) = ""
                            GRD_Constants.RowData(Row) = 0
                            For ConstIndex = 0 To .NumConstants - 1
                                ' Constant labels come from the letter code: index 0 gives "a", 1
                                ' gives "b", and so on.
                                GRD_Constants.TextMatrix(Row + 1 + ConstIndex, 0) = Chr(Asc("a") + ConstIndex)
                                GRD_Constants.TextMatrix(Row + 1 + ConstIndex, 1) = CStr(.ConstVal(ConstIndex))
                                ' Example: column 3, constant index 2 gives RowData 302, which
                                ' yields column 302 \ 100 = 3 and index 302 Mod 100 = 2. The
                                ' encoding stays unambiguous only while a column has fewer than
                                ' 100 constants. Caption rows carry 0, which decodes to column 0,
                                ' where no data column lives.
                                GRD_Constants.RowData(Row + 1 + ConstIndex) = Col * 100 + ConstIndex
                            Next ConstIndex
                        End If
                    End With
                End If
            Next Col
        End With

    End Sub

    ''' <summary>
    ''' Empties the data rows of the table named (the data grid or a pressure grid of the fluid
    ''' property tables); header rows stay.
    ''' </summary>
    Private Sub ClearGrid(ByVal LocalEditGrid As EditGridEnum)
        Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim FirstRow As Integer

        If EXE_Mode Then On Error Resume Next

        ' Pressure grids have data from row 1, right under their header; the data grid's data
        ' starts after FirstDataRowOffset header rows.
        Select Case LocalEditGrid
            Case EditGridEnum.editgridPressDensity
                Grid = GRD_PressDensity
                FirstRow = 1
            Case EditGridEnum.editgridPressEnthalpy
                Grid = GRD_PressEnthalpy
                FirstRow = 1
            Case Else
                Grid = GRD_Data
                FirstRow = FirstDataRowOffset + 1
        End Select

        With Grid
            ' Skipped when there are no data rows or no columns besides the header column, because
            ' the cell range would be empty.
            If .Rows > FirstRow And .Cols > 1 Then
                ' Only cell text in columns 1 onward is cleared; the row count, the column-0
                ' labels and the cell formatting stay as they are.
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, FirstRow, 1, .Rows - 1, .Cols - 1) = ""
            End If
        End With

    End Sub

    ''' <summary>
    ''' Reads the points of column YCol against column XCol from the data rows of GRD_Data into
    ''' X(1 To NumPoints) and Y(1 To NumPoints); rows without a number in both are skipped. With
    ''' UseLog the base-10 logarithms are returned, and rows not above zero are skipped.
    ''' </summary>
    Private Sub LoadDataFromGrid(ByVal XCol As Integer, ByVal YCol As Integer, ByRef NumPoints As Integer, ByRef X() As Single, ByRef Y() As Single, ByVal UseLog As Boolean)
        Dim Row As Integer
        Dim XValue As Single
        Dim YValue As Single

        ' Arrays are reset to a single unused element 0 and filled from index 1. With no usable
        ' rows, NumPoints stays 0 and both arrays hold only that element.
        NumPoints = 0
        ReDim X(0)
        ReDim Y(0)

        With GRD_Data
            For Row = FirstDataRowOffset + 1 To .Rows - 1
                ' A row counts only when both cells pass IsNumeric, so blank or text cells in
                ' either column drop the whole row.
                If IsNumeric(.TextMatrix(Row, XCol)) And IsNumeric(.TextMatrix(Row, YCol)) Then
                    XValue = CommonNumbers.CSingle(.TextMatrix(Row, XCol), False, False)
                    YValue = CommonNumbers.CSingle(.TextMatrix(Row, YCol), False, False)
                    ' Logarithms need positive values, so with UseLog a row with either value zero
                    ' or below is dropped; without UseLog every numeric row is kept. Example with
                    ' UseLog: rows (10, 100), (0, 5) and (1000, 1) give points (1, 2) and (3, 0),
                    ' and the (0, 5) row is skipped.
                    If Not UseLog Or (XValue > 0 And YValue > 0) Then
                        NumPoints = NumPoints + 1
                        ' The arrays grow by one element for each accepted point, and Preserve
                        ' keeps the points already stored.
                        ReDim Preserve X(NumPoints)
                        ReDim Preserve Y(NumPoints)
                        If UseLog Then
                            X(NumPoints) = CSng(System.Math.Log10(XValue))
                            Y(NumPoints) = CSng(System.Math.Log10(YValue))
                        Else
                            X(NumPoints) = XValue
                            Y(NumPoints) = YValue
                        End If
                    End If
                End If
            Next Row
        End With

    End Sub

    ''' <summary>
    ''' Enables or disables the data and graph tabs; they are disabled while no pump
    ''' configuration is current.
    ''' </summary>
    Private Sub EnableTabs(ByVal State As Boolean)
        Dim TabIndex As Integer

        If EXE_Mode Then On Error Resume Next

        ' Every tab page is switched, including the chart tabs that ArrangeForm hides.
        For TabIndex = 0 To TAB_Data.TabPages.Count - 1
            TAB_Data.TabPages.Item(TabIndex).Enabled = State
        Next TabIndex

    End Sub

    ''' <summary>
    ''' Empties the form's configuration fields: the name, the data grid, the curve fit
    ''' constants and the graphs.
    ''' </summary>
    Private Sub ClearPumpConfig()
        Dim Col As Integer
        Dim ConstIndex As Integer

        If EXE_Mode Then On Error Resume Next

        TXT_ConfigName.Text = ""
        ' Only the data grid is emptied; the pressure-density and pressure-enthalpy grids keep
        ' their contents.
        ClearGrid(EditGridEnum.editgridData)
        For Col = 1 To NumDataCols
            With ColCurveFitConstants(Col)
                ' Setting NumConstants to 0 is what makes DisplayConstants skip the column; the
                ' values are also zeroed so none are left behind.
                .NumConstants = 0
                ' ConstVal can still be unallocated for a column that has never been fitted, so it
                ' is checked before use.
                If .ConstVal IsNot Nothing Then
                    For ConstIndex = 0 To UBound(.ConstVal)
                        .ConstVal(ConstIndex) = 0
                    Next ConstIndex
                End If
            End With
        Next Col
        ' This must come after the constants are reset, so that the rebuilt constants grid is left
        ' with only its header row.
        DisplayConstants()
        ClearGraphs()

    End Sub

    ''' <summary>
    ''' Lists the pump configurations in TVW_PumpConfigs under one root node; a configuration
    ''' node's Tag is its index, which TVW_PumpConfigs_ClickEvent reads.
    ''' </summary>
    Private Sub BuildConfigTree()
        Dim Root As System.Windows.Forms.TreeNode
        Dim ConfigNode As System.Windows.Forms.TreeNode
        Dim ConfigIndex As Integer

        If EXE_Mode Then On Error Resume Next

        With TVW_PumpConfigs
            ' BeginUpdate and EndUpdate bracket the rebuild so the tree is not repainted once for
            ' each node added.
            .BeginUpdate()
            .Nodes.Clear()
            Root = .Nodes.Add("Configurations")
            ' Configurations are numbered from 1 to mvarNumPumpConfigs. With zero configurations,
            ' only the expanded root node is shown.
            For ConfigIndex = 1 To mvarNumPumpConfigs
                ConfigNode = Root.Nodes.Add(mvarPumpConfig(ConfigIndex).ConfigName)
                ' The index is stored as a string; HighlightCurrentConfig reads it back with CInt
                ' to compare against mvarCurrentConfig.
                ConfigNode.Tag = CStr(ConfigIndex)
            Next ConfigIndex
            Root.Expand()
            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' Marks the current configuration's node in TVW_PumpConfigs (blue text); with SelectNode
    ''' it is also selected, which loads that configuration.
    ''' </summary>
    Private Sub HighlightCurrentConfig(ByVal SelectNode As Boolean)
        Dim ConfigNode As System.Windows.Forms.TreeNode

        If EXE_Mode Then On Error Resume Next
        ' The tree is empty until BuildConfigTree has run, and Nodes(0) below would fail without a
        ' root.
        If TVW_PumpConfigs.Nodes.Count = 0 Then Exit Sub

        ' Only the root's direct children are configuration nodes; the root itself has no index
        ' Tag.
        For Each ConfigNode In TVW_PumpConfigs.Nodes(0).Nodes
            If CInt(ConfigNode.Tag) = mvarCurrentConfig Then
                ConfigNode.ForeColor = System.Drawing.Color.Blue
                ' SelectedNode is assigned only when the node is not already selected, so the same
                ' node is never selected again needlessly.
                If SelectNode And Not TVW_PumpConfigs.SelectedNode Is ConfigNode Then TVW_PumpConfigs.SelectedNode = ConfigNode
            Else
                ConfigNode.ForeColor = System.Drawing.SystemColors.WindowText
            End If
        Next ConfigNode

    End Sub

    '---member function to get the grid column holding a data type
    Private Function GetGridColForDataType(ByVal CurveDataType As colDataTypeEnum) As Integer
        'returns the first data column of the grid whose data type matches;
        '  0 = no data column holds that type

        Dim nColumn As Integer

        ' Data columns start at 1, so the return value 0 can never be mistaken for a real column.
        For nColumn = 1 To NumDataCols
            If ColDataType(nColumn) = CurveDataType Then
                Return nColumn
            End If
        Next

        Return 0

    End Function
    '---member function to get the grid column holding a property of the property object
    Private Function GetGridColForPropertyIndex(ByVal PropertyIndex As Integer) As Integer
        'returns the data column of the grid whose ColPropertyObjIndex matches;
        '  0 = no data column holds that property

        Dim nColumn As Integer

        For nColumn = 1 To NumDataCols
            If ColPropertyObjIndex(nColumn) = PropertyIndex Then
                Return nColumn
            End If
        Next

        Return 0

    End Function
    '---member function to get a corresponding curve fit index for a data type
    Private Function GetCurveFitIndexForType(ByVal CurveDataType As colDataTypeEnum) As Integer
        'returns the index for the curve fit associated with a data type
        '  -1 = not turned on

        Dim nColumn As Integer
        Dim nIndex As Integer

        ' Each item in the components list holds a grid column in its Value; the result is the
        ' list position of the item whose Value equals the column holding this type.
        nColumn = GetGridColForDataType(CurveDataType)
        With LST_CurveFitComponents
            For nIndex = 0 To .AFTList.Count - 1
                If (.AFTList.Item(nIndex).Value = nColumn) Then
                    Return nIndex
                End If
            Next
        End With

        Return -1

    End Function
    '---member function to get a corresponding graph index for a data type
    Private Function GetGraphIndexForType(ByVal CurveDataType As colDataTypeEnum) As Integer
        'returns the graph index for a data type;
        '  -1 = not found

        Dim nColumn As Integer
        Dim nIndex As Integer

        nColumn = GetGridColForDataType(CurveDataType)
        For nIndex = 0 To NumDataCharts - 1
            With DataChartDefinition(nIndex)
                ' Only charts with exactly one Y series can match. AndAlso stops YCol(1) from
                ' being read when NumYCols is not 1, so charts with several series are never
                ' returned.
                If (.NumYCols = 1 AndAlso .YCol(1) = nColumn) Then
                    Return nIndex
                End If
            End With
        Next

        Return -1

    End Function
    ''' <summary>
    ''' Prepares the controls before the form shows data: it sets LoadFlag and the wait cursor
    ''' (neither is reset here), fills the impeller diameter units combo and the curve order combo,
    ''' and loads the general curve fit types into LST_CurveFitType with the first one selected.
    ''' </summary>
    Private Sub LoadFormControls()

        LoadFlag = True
        Cursor.Current = Cursors.WaitCursor

        'set/load grid parameters
        CommonControls.SetGridMaxRows(GRD_Data, 3)

        'load the combo boxes
        Call UNITS.LoadUnitsInControl(CMB_ImpellerDiaUnits, 10)
        ' The highest curve order (4) is the default; a fit lowers it to one less than its points.
        CMB_CurveOrder.SelectedIndex = CMB_CurveOrder.Items.Count - 1

        'load the list boxes
        Call LoadCurveFitTypes(LST_CurveFitType, 0, True)

    End Sub
    ''' <summary>
    ''' Fit type codes are stored as item values. SpecialType 0 adds codes 1 and 2 (polynomial and
    ''' interpolated X-Y data); any other code adds only that one type, with its text from
    ''' GetCurveFitTypeText.
    ''' </summary>
    Private Sub LoadCurveFitTypes(ByRef ListName As AFTListBox, Optional ByRef SpecialType As Integer = 0, Optional ByRef SetListIndex As Boolean = True)
        '---populates a listbox to available curve fit types
        '   adds curve items for both header form and data type only selection

        Dim i As Integer

        'add curve fits
        With ListName
            ' BindStart and BindEnd bracket the additions to the list.
            .BindStart()
            If (SpecialType = 0) Then
                'add the general fits first (for polynomials and linear interpolation)
                For i = 1 To 2
                    .AFTListAdd(GetCurveFitTypeText(i), i)
                Next i
            Else
                .AFTListAdd(GetCurveFitTypeText(SpecialType), SpecialType)
            End If
            .BindEnd()
            ' The first item is selected only when the caller asks for it and the list is not
            ' empty.
            If (SetListIndex And .AFTList.Count > 0) Then
                .SelectedIndex = 0
            End If

        End With

    End Sub
    ''' <summary>
    ''' Maps a fit type code to its display text; negative codes name special fits. Any other code
    ''' returns Nothing, because the function ends without a Return.
    ''' </summary>
    Private Function GetCurveFitTypeText(ByRef Index As Integer) As String

        Select Case Index

            Case 1
                Return "Polynomial"
            Case -2
                Return "Variable K"
            Case 2
                Return "Interpolated X-Y Data"
            Case -4
                Return "Pressure Ratio"
            Case Else
                'not found

        End Select

    End Function
#End Region


#Region "Changes Due to Binding"

    ''' <summary>
    ''' The Select All, None and Invert buttons differ only in the mode passed to
    ''' CommonControls.ListSelect (-1, 0 or 1) for the components list.
    ''' </summary>
    Private Sub BTN_Select_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_All.Click
        CommonControls.ListSelect(-1, LST_CurveFitComponents, True)
    End Sub

    Private Sub BTN_Select_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_None.Click
        CommonControls.ListSelect(0, LST_CurveFitComponents, True)
    End Sub

    Private Sub BTN_Select_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Invert.Click
        CommonControls.ListSelect(1, LST_CurveFitComponents, True)
    End Sub

    ''' <summary>
    ''' Each Update Graph button stores its own maximum X, copies that text to the other five boxes
    ''' by calling its Leave handler directly (focus has not left the box), and then redraws with
    ''' UpdateGraph(-1).
    ''' </summary>
    Private Sub BTN_UpdateGraph_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_0.Click
        mvarMaxGraphX = CommonNumbers.CSingle(TXT_MaxX_0.Text, False, False)
        Call TXT_MaxX_0_Leave(TXT_MaxX_0, New System.EventArgs())
        Call UpdateGraph(-1)
    End Sub

    Private Sub BTN_UpdateGraph_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_1.Click
        mvarMaxGraphX = CommonNumbers.CSingle(TXT_MaxX_1.Text, False, False)
        Call TXT_MaxX_1_Leave(TXT_MaxX_1, New System.EventArgs())
        Call UpdateGraph(-1)
    End Sub

    Private Sub BTN_UpdateGraph_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_2.Click
        mvarMaxGraphX = CommonNumbers.CSingle(TXT_MaxX_2.Text, False, False)
        Call TXT_MaxX_2_Leave(TXT_MaxX_2, New System.EventArgs())
        Call UpdateGraph(-1)
    End Sub

    Private Sub BTN_UpdateGraph_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_3.Click
        mvarMaxGraphX = CommonNumbers.CSingle(TXT_MaxX_3.Text, False, False)
        Call TXT_MaxX_3_Leave(TXT_MaxX_3, New System.EventArgs())
        Call UpdateGraph(-1)
    End Sub

    Private Sub BTN_UpdateGraph_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_4.Click
        mvarMaxGraphX = CommonNumbers.CSingle(TXT_MaxX_4.Text, False, False)
        Call TXT_MaxX_4_Leave(TXT_MaxX_4, New System.EventArgs())
        Call UpdateGraph(-1)
    End Sub

    Private Sub BTN_UpdateGraph_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_5.Click
        mvarMaxGraphX = CommonNumbers.CSingle(TXT_MaxX_5.Text, False, False)
        Call TXT_MaxX_5_Leave(TXT_MaxX_5, New System.EventArgs())
        Call UpdateGraph(-1)
    End Sub

    ''' <summary>
    ''' Each Leave handler copies its box's text to the other five, so all graphs share one maximum
    ''' X. Setting Text does not raise Leave, so the handlers do not trigger one another.
    ''' </summary>
    Private Sub TXT_MaxX_0_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_MaxX_0.Leave
        '---update other graph scales
        TXT_MaxX_1.Text = TXT_MaxX_0.Text
        TXT_MaxX_2.Text = TXT_MaxX_0.Text
        TXT_MaxX_3.Text = TXT_MaxX_0.Text
        TXT_MaxX_4.Text = TXT_MaxX_0.Text
        TXT_MaxX_5.Text = TXT_MaxX_0.Text

    End Sub

    Private Sub TXT_MaxX_1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_MaxX_1.Leave

        '---update other graph scales
        TXT_MaxX_0.Text = TXT_MaxX_1.Text
        TXT_MaxX_2.Text = TXT_MaxX_1.Text
        TXT_MaxX_3.Text = TXT_MaxX_1.Text
        TXT_MaxX_4.Text = TXT_MaxX_1.Text
        TXT_MaxX_5.Text = TXT_MaxX_1.Text

    End Sub


    Private Sub TXT_MaxX_2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_MaxX_2.Leave

        '---update other graph scales
        TXT_MaxX_0.Text = TXT_MaxX_2.Text
        TXT_MaxX_1.Text = TXT_MaxX_2.Text
        TXT_MaxX_3.Text = TXT_MaxX_2.Text
        TXT_MaxX_4.Text = TXT_MaxX_2.Text
        TXT_MaxX_5.Text = TXT_MaxX_2.Text

    End Sub

    Private Sub TXT_MaxX_3_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_MaxX_3.Leave

        '---update other graph scales
        TXT_MaxX_0.Text = TXT_MaxX_3.Text
        TXT_MaxX_1.Text = TXT_MaxX_3.Text
        TXT_MaxX_2.Text = TXT_MaxX_3.Text
        TXT_MaxX_4.Text = TXT_MaxX_3.Text
        TXT_MaxX_5.Text = TXT_MaxX_3.Text

    End Sub

    Private Sub TXT_MaxX_4_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_MaxX_4.Leave

        '---update other graph scales
        TXT_MaxX_0.Text = TXT_MaxX_4.Text
        TXT_MaxX_1.Text = TXT_MaxX_4.Text
        TXT_MaxX_2.Text = TXT_MaxX_4.Text
        TXT_MaxX_3.Text = TXT_MaxX_4.Text
        TXT_MaxX_5.Text = TXT_MaxX_4.Text

    End Sub

    Private Sub TXT_MaxX_5_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_MaxX_5.Leave

        '---update other graph scales
        TXT_MaxX_0.Text = TXT_MaxX_5.Text
        TXT_MaxX_1.Text = TXT_MaxX_5.Text
        TXT_MaxX_2.Text = TXT_MaxX_5.Text
        TXT_MaxX_3.Text = TXT_MaxX_5.Text
        TXT_MaxX_4.Text = TXT_MaxX_5.Text

    End Sub
    ''' <summary>
    ''' Sets all six maximum X boxes at once. Any value above -99999 is shown as text (e.g. 250
    ''' gives "250"); -99999 or below means no maximum, and all boxes are blanked.
    ''' </summary>
    Private Sub SetAllMaxXTextTo(ByRef NewValue As Single)

        '---update other graph scales
        If (NewValue > -99999) Then
            Dim s As String = CStr(NewValue)
            TXT_MaxX_0.Text = s
            TXT_MaxX_1.Text = s
            TXT_MaxX_2.Text = s
            TXT_MaxX_3.Text = s
            TXT_MaxX_4.Text = s
            TXT_MaxX_5.Text = s
        Else
            '---set to nothing
            TXT_MaxX_0.Text = ""
            TXT_MaxX_1.Text = ""
            TXT_MaxX_2.Text = ""
            TXT_MaxX_3.Text = ""
            TXT_MaxX_4.Text = ""
            TXT_MaxX_5.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' With a calculated M the entry box is emptied and locked, and its calculate button is
    ''' disabled; choosing the user option below unlocks both again.
    ''' </summary>
    Private Sub OPT_MCalc_Calculated_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_MCalc_Calculated.CheckedChanged
        TXT_MValue.Text = ""
        CommonControls.EnableTextBox(TXT_MValue, False, False, False)
        CommonControls.ChangeTextBoxEditing(False, TXT_MValue)
        BTN_SlurryCalcM.Enabled = False
    End Sub

    Private Sub OPT_MCalc_User_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_MCalc_User.CheckedChanged
        CommonControls.EnableTextBox(TXT_MValue, True, False, False)
        CommonControls.ChangeTextBoxEditing(True, TXT_MValue)
        BTN_SlurryCalcM.Enabled = True
    End Sub

    Private Sub OPT_BEP_Calculate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BEP_Calculate.CheckedChanged
        ' CheckedChanged fires on uncheck as well, so this returns early and only the newly
        ' checked option changes the controls.
        If (OPT_BEP_Calculate.Checked = False) Then Exit Sub
        CommonControls.EnableTextBox(TXT_BEP, False, False, False)
        LBL_BEPUnits.Enabled = False
        TXT_BEP.Text = ""
        LBL_BEPUnits.Text = ""
    End Sub

    Private Sub OPT_BEP_UserSpecified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BEP_UserSpecified.CheckedChanged
        If (OPT_BEP_UserSpecified.Checked = False) Then Exit Sub
        CommonControls.EnableTextBox(TXT_BEP, True, False, False)
        LBL_BEPUnits.Enabled = True
        TXT_BEP.Text = ""
        ' The units label shows the units of the flow column. If no column holds flow data, the
        ' lookup returns 0 and ColUnits(0) is read.
        LBL_BEPUnits.Text = ColUnits(GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
    End Sub



    Private Sub CHK_ConstantSolidProps_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ConstantSolidProps.CheckedChanged
        ' Checked shows the solid property inputs, hides all graph tabs and the pump data tab, and
        ' marks the data as being edited. Unchecked hides the inputs, shows the pump data tab and
        ' selects the first tab; the graph tabs are not shown again here. An indeterminate state
        ' changes nothing.
        Select Case CHK_ConstantSolidProps.CheckState
            Case CheckState.Checked
                LBL_SolidTempUnits.Visible = True
                CMB_SolidTemperatureUnits.Visible = True
                LBL_SolidDensity.Visible = True
                TXT_SolidDensity.Visible = True
                CMB_SolidDensityUnits.Visible = True
                LBL_SolidSpecifiHeat.Visible = True
                TXT_SolidSpecificHeat.Visible = True
                CMB_SolidSpecificHeatUnits.Visible = True
                LBL_SolidConductivity.Visible = True
                TXT_SolidConductivity.Visible = True
                CMB_SolidConductivityUnits.Visible = True
                LBL_PropNote.Visible = False
                TAB_Graph_0.TabVisible = False
                TAB_Graph_1.TabVisible = False
                TAB_Graph_2.TabVisible = False
                TAB_Graph_3.TabVisible = False
                TAB_Graph_4.TabVisible = False
                TAB_Graph_5.TabVisible = False
                TAB_PumpData.TabVisible = False
                PumpConfigDataStatus = ConfigStatus.statusEditing

            Case CheckState.Unchecked
                LBL_SolidTempUnits.Visible = False
                CMB_SolidTemperatureUnits.Visible = False
                LBL_SolidDensity.Visible = False
                TXT_SolidDensity.Visible = False
                CMB_SolidDensityUnits.Visible = False
                LBL_SolidSpecifiHeat.Visible = False
                TXT_SolidSpecificHeat.Visible = False
                CMB_SolidSpecificHeatUnits.Visible = False
                LBL_SolidConductivity.Visible = False
                TXT_SolidConductivity.Visible = False
                CMB_SolidConductivityUnits.Visible = False
                LBL_PropNote.Visible = True
                TAB_PumpData.TabVisible = True
                TAB_Data.SelectedIndex = 0

        End Select

    End Sub
    Private Sub CHK_UseMeshData_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_UseMeshData.CheckedChanged
        ' With mesh data on, the mesh frame is enabled and D50/D85 are locked, then filled from
        ' the mesh grid. With it off, the mesh grid is disabled and D50/D85 are open for direct
        ' entry.
        If (CHK_UseMeshData.CheckState = CheckState.Checked) Then
            CommonControls.EnableControlsInContainer(Me, FRM_MeshData, True, False, False)
            CommonControls.EnableTextBox(TXT_D50, False, False, False)
            CommonControls.EnableTextBox(TXT_D85, False, False, False)

            UpdateD50D85FromGrid()
        Else
            CommonControls.EnableGrid(GRD_MeshData, False, False)
            CommonControls.EnableTextBox(TXT_D50, True, False, False)
            CommonControls.EnableTextBox(TXT_D85, True, False, False)
        End If
    End Sub
	
	Private Sub CMB_SolidTemperatureUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_SolidTemperatureUnits.SelectedIndexChanged
		
	End Sub

	
	Private Sub BTN_SlurryCalcM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SlurryCalcM.Click

			
	End Sub
    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked

        ' The menu is hidden before the action runs, and the wait cursor stays until the end of
        ' the handler.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        mEditGrid.Hide()

        ' Paste and Copy go to whichever grid CurrentEditGrid names, with the data grid as the
        ' default; Clear uses ClearRawData, not ClearGrid.
        Select Case e.ClickedItem.Name
            Case mPaste.Name
                Select Case CurrentEditGrid
                    Case EditGridEnum.editgridPressDensity
                        Call PasteFromClipboard(GRD_PressDensity)
                    Case EditGridEnum.editgridPressEnthalpy
                        Call PasteFromClipboard(GRD_PressEnthalpy)
                    Case Else
                        Call PasteFromClipboard(GRD_Data)
                End Select
            Case mClear.Name
                Call ClearRawData(CurrentEditGrid)
            Case mImport.Name
                ' The cursor is reset to the default before importing, and importing is allowed
                ' only into the data grid.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                If (CurrentEditGrid = EditGridEnum.editgridData) Then
                    Call ImportFile()
                Else
                    MsgBox("Cannot import to this grid.", MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                End If
            Case mCopy.Name
                Select Case CurrentEditGrid
                    Case EditGridEnum.editgridPressDensity
                        Call CopyGridData(GRD_PressDensity)
                    Case EditGridEnum.editgridPressEnthalpy
                        Call CopyGridData(GRD_PressEnthalpy)
                    Case Else
                        Call CopyGridData(GRD_Data)
                End Select
            Case Else
                'do nothing
        End Select

        ' Afterwards the first data cell of the edited grid is selected. The pressure grids also
        ' call SetConstantGridHeaders, because their rows feed the short captions of the table
        ' columns.
        Select Case CurrentEditGrid
            Case EditGridEnum.editgridPressDensity
                GRD_PressDensity.Select(1, 1)
                SetConstantGridHeaders()
            Case EditGridEnum.editgridPressEnthalpy
                GRD_PressEnthalpy.Select(1, 1)
                SetConstantGridHeaders()
            Case Else
                GRD_Data.Select(FirstDataRowOffset + 1, 1)
        End Select

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub
#End Region

End Class
