' Supports the curve-fit configuration form in four ways: it checks entered pump efficiency data,
' maps flow, pressure and power combo text to integer type codes, maps those codes to unit family
' indices, and sets the form up to edit a heat exchanger's heat-rate curve.
' SetGridParameterUnitsComboBoxLists picks a column's unit list from its ColDataType entry and the
' type-code helpers. SetGridParameterComboBoxLists picks parameter choices by form usage instead.
' ShowHexHeatRateData must run in order: size the per-column arrays, define the chart, copy raw
' data, write units into grid rows 1 and 2, fill the data rows, then load stored constants and
' refresh. Form-wide state such as mvarFormUsageType, FlowType, PressureType, PowerType and the
' Col* arrays links all of these methods.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports CodeBase.CommonStrings

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    '**************************************************************************************************
    '           Grid     Notes.
    '   Row     0               Variable Name
    '   Row     1               Plot X as Column 1 Data
    '   Row     2               Data Flags (Hide Data)  (Special Data, hidden from view)
    '   Row     3               Data
    '
    '
    '            Col-0            Col -1     Col - 2      Col      3   4
    '   Row  0   Special Flags    Variable   Flow Type    Variable  Variable...
    '   Row  1      --            Plot X       --         Plot Y  Plot Y ...
    '   Row  2      Flag          Flag       Units        Units   Units...
    '   Row  3                    Data       Data         Data    Data
    '
    '   For head curves the index of the column containing the dP values is ColYRawDataIndex(4)
    '       For eff  curves the index of the column containing the eff values is ColYRawDataIndex(5)
    '        , The dP column name is actually stored in GRD_Data(0, Col=4)
    '       the Eff column name is actually stored in GRD_Data(0, Col=5)
    '       the dP Units are stored in GRD_Data(2, 4)
    '       the Eff Units are stored in GRD_Data(2, 5)
    '
    '**************************************************************************************************
    '                                                    'each PLOT HEAD and PLOT EFFICIENCY and DELTA P columns
    '                                                    'with the two column index rows so other row index defined
    '                                                    'structures can be accessed with ColYIndexData
    '                                                    'for the parameter defined for the column

    Private Function EfficiencyDataOK(Optional ByRef DisplayMessage As Boolean = True) As Boolean
        'Do preliminary checks to see if data looks OK
        Dim Cur As System.Windows.Forms.Cursor
        Dim MaxEff As Single
        Dim MaxEffEntered As Single
        Dim MaxEffEnteredStr As String
        Dim MaxEffEnteredMsg As String
        Dim Response As Integer
        Dim NumEffPoints As Integer
        Dim FlowData() As Single
        Dim Eff() As Single
        Dim EffCol As Integer
        ' The current cursor is saved here so it can be put back after a message box switches to
        ' the default cursor.
        Cur = System.Windows.Forms.Cursor.Current
        ' The result starts as True. Non-pump usage, power mode (PowerType 1), efficiency not
        ' selected for fitting, and an empty efficiency column all return True without any check.
        EfficiencyDataOK = True
        If mvarFormUsageType = formusageEnum.formusagePump Then
            If PowerType = 0 Then
                If ItemSelectedToFitCurve(5) Then
                    EffCol = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)
                    ' NumEffPoints, FlowData and Eff are passed in to receive the efficiency
                    ' column's grid data. Zero points ends the check with True, and the cursor is
                    ' left untouched.
                    LoadDataFromGrid(1, EffCol, NumEffPoints, FlowData, Eff, False)
                    If NumEffPoints = 0 Then
                        Exit Function
                    Else
                        MaxEff = MaxMinSet(NumEffPoints, Eff, MaxMinEnum.MaxFlag, Nothing)
                        ' The maximum becomes a percentage: 100 times the raw maximum times the
                        ' value Convert_To_Decimal gives for the units text in grid row 2. For
                        ' example, a maximum of 0.9 with a factor of 1 gives 90.
                        MaxEffEntered = 100 * MaxEff * Convert_To_Decimal(GRD_Data.Cell(CellPropertySettings.flexcpText, 2, EffCol))
                        If MaxEffEntered > 100 Then
                            ' With DisplayMessage False, an out-of-range maximum returns False
                            ' with no prompt.
                            If DisplayMessage = True Then
                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                ' The precision grows as the excess shrinks, so the number shown
                                ' never looks like a legal 100. Values of 101 or more show as
                                ' whole numbers (123.4 gives "123"). From 100.01 up to 101 two
                                ' decimals are shown (100.5 gives "100.50"). Smaller excesses get
                                ' up to five decimals (100.004 gives "100.004" instead of
                                ' "100.00").
                                If MaxEffEntered >= 101 Then
                                    MaxEffEnteredStr = Format(MaxEffEntered, "##########000")
                                ElseIf MaxEffEntered >= 100.01 Then
                                    MaxEffEnteredStr = Format(MaxEffEntered, "000.00")
                                Else
                                    MaxEffEnteredStr = Format(MaxEffEntered, "000.00###")
                                End If
                                MaxEffEnteredMsg = "The maximum pump efficiency entered is " & MaxEffEnteredStr & "%."
                                MaxEffEnteredMsg = MaxEffEnteredMsg & " The largest possible value is 100%. Do you want to continue?"
                                ' OK keeps the result True and Cancel makes it False.
                                Response = [MsgBox](MaxEffEnteredMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, AFTAppName)
                                If Response = MsgBoxResult.Ok Then
                                    EfficiencyDataOK = True
                                ElseIf Response = MsgBoxResult.Cancel Then
                                    EfficiencyDataOK = False
                                End If
                            Else
                                EfficiencyDataOK = False
                            End If

                            'See if max entered value is too small
                        ElseIf MaxEffEntered <= 1 Then
                            If DisplayMessage = True Then
                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                'Below if MaxEff is fraction
                                MaxEffEnteredMsg = "The maximum pump efficiency entered is " & FormatStandard(MaxEffEntered, True) & "%."
                                MaxEffEnteredMsg = MaxEffEnteredMsg & " Typical pump efficiencies are much larger than this. Do you want to continue?"
                                Response = [MsgBox](MaxEffEnteredMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, AFTAppName)
                                If Response = MsgBoxResult.Yes Then
                                    EfficiencyDataOK = True
                                Else
                                    EfficiencyDataOK = False
                                End If
                            Else
                                EfficiencyDataOK = False
                            End If
                        End If

                        ' The cursor is restored only on the path where points were found, which
                        ' is the only path that can change it.
                        System.Windows.Forms.Cursor.Current = Cur
                    End If
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Takes a flow type code from GetFlowTypeFromComboText (0 Volumetric, 1 Mass, 2 Velocity, 3
    ''' Reynolds) and returns a unit family index. It has no As clause, so the result is an Object.
    ''' Reynolds gives -1, which callers treat as having no units list.
    ''' </summary>
    Private Function FlowParameterUnitType(ByRef FlowType As Integer)
        Select Case FlowType
            Case 0 'Volumetric flow rate
                FlowParameterUnitType = 4 'Volume flow family
            Case 1 'Mass flow rate
                FlowParameterUnitType = 5 'Mass flow family
            Case 2 'Velocity
                FlowParameterUnitType = 3 'Velocity family
            Case 3 'Reynolds number
                ' The -1 makes SetGridParameterUnitsComboBoxLists cancel unit editing, and makes
                ' ShowHexHeatRateData store the units as "None".
                FlowParameterUnitType = -1
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' The text must match a combo item exactly, case included. Any other text returns the Integer
    ''' default 0, the same code as "Volumetric".
    ''' </summary>
    Private Function GetFlowTypeFromComboText(ByRef FlowTypeText As String) As Integer
        If FlowTypeText = "Volumetric" Then
            GetFlowTypeFromComboText = 0
        ElseIf FlowTypeText = "Mass" Then
            GetFlowTypeFromComboText = 1
        ElseIf FlowTypeText = "Velocity" Then
            GetFlowTypeFromComboText = 2
        ElseIf FlowTypeText = "Reynolds" Then
            GetFlowTypeFromComboText = 3
        End If
    End Function
    ''' <summary>
    ''' The codes follow the item positions in the pump list "Head|Pressure": Head is 0 and Pressure
    ''' is 1. Other text returns 0.
    ''' </summary>
    Private Function GetPressureTypeFromComboText(ByRef PressureTypeText As String) As Integer
        If PressureTypeText = "Pressure" Then
            GetPressureTypeFromComboText = 1
        ElseIf PressureTypeText = "Head" Then
            GetPressureTypeFromComboText = 0
        End If
    End Function
    ''' <summary>
    ''' Gives the PowerType codes: 0 for Efficiency, which is the only mode EfficiencyDataOK checks,
    ''' and 1 for Power. Other text returns 0.
    ''' </summary>
    Private Function GetPowerTypeFromComboText(ByRef PowerTypeText As String) As Integer
        If PowerTypeText = "Efficiency" Then
            GetPowerTypeFromComboText = 0
        ElseIf PowerTypeText = "Power" Then
            GetPowerTypeFromComboText = 1
        End If
    End Function
    ''' <summary>
    ''' Head (0) maps to family 0. Pressure (1) maps to family 6 only for a relief valve with
    ''' UsePressureNotDeltaP set, and to 11 otherwise. Any other code leaves the Object result
    ''' unset.
    ''' </summary>
    Private Function PressureParameterUnitType(ByRef PressureType As Integer)
        Select Case PressureType
            Case 0
                PressureParameterUnitType = 0
            Case 1
                If mvarFormUsageType = formusageEnum.formusageReliefValve And UsePressureNotDeltaP Then
                    PressureParameterUnitType = 6
                Else
                    PressureParameterUnitType = 11
                End If
        End Select
    End Function
    ''' <summary>
    ''' Efficiency (0) maps to family 22 and Power (1) maps to family 9, matching the PowerType
    ''' codes.
    ''' </summary>
    Private Function EfficiencyParameterUnitType(ByRef EfficiencyType As Integer)

        Select Case EfficiencyType
            Case 0
                EfficiencyParameterUnitType = 22
            Case 1
                EfficiencyParameterUnitType = 9
        End Select
    End Function
    ''' <summary>
    ''' Called before a grid units cell is edited, it chooses that cell's unit list from the
    ''' column's data type. Cancel is only ever set to True here, never cleared. A column type with
    ''' no matching case leaves UnitType at 0.
    ''' </summary>
    Private Sub SetGridParameterUnitsComboBoxLists(ByRef Col As Integer, ByRef Cancel As Boolean)
        Dim UnitType As Integer

        Select Case ColDataType(Col)
            Case colDataTypeEnum.colDataTypeTemperature
                UnitType = 7 '"8= Temperature Rise, 7 = Temperature"
            Case colDataTypeEnum.colDataTypeVolMassFlow
                UnitType = FlowParameterUnitType(FlowType)
            Case colDataTypeEnum.colDataTypeHeadPressure
                UnitType = PressureParameterUnitType(PressureType)
            Case colDataTypeEnum.colDataTypeNPSH
                ' NPSH sets Cancel but leaves UnitType at 0, so the step below still assigns the
                ' family-0 list.
                Cancel = True

            Case colDataTypeEnum.colDataTypeEffPower
                UnitType = EfficiencyParameterUnitType(PowerType)
            Case colDataTypeEnum.colDataTypeKVariable
                UnitType = -1
            Case colDataTypeEnum.colDataTypeCvVariable
                UnitType = 31
            Case colDataTypeEnum.colDataTypeKvVariable
                UnitType = 40
            Case colDataTypeEnum.colDataTypeHeatRate
                UnitType = 25
            Case colDataTypeEnum.colDataTypeDensity, colDataTypeEnum.colDataTypeDensityTable
                UnitType = 8
            Case colDataTypeEnum.colDataTypeEnthalpyTable
                UnitType = 21
            Case colDataTypeEnum.colDataTypeRidityCoeff
                UnitType = 19
            Case colDataTypeEnum.colDataTypeSpecificHeat
                UnitType = 16
            Case colDataTypeEnum.colDataTypeThermalConductivity
                UnitType = 15
            Case colDataTypeEnum.colDataTypeVaporPressure
                UnitType = 6
            Case colDataTypeEnum.colDataTypeViscosity
                UnitType = 19
            Case colDataTypeEnum.colDataTypeYieldStress
                UnitType = 12
            Case colDataTypeEnum.colDataTypeShearRate
                UnitType = 39
            Case colDataTypeEnum.colDataTypeShearStress
                UnitType = 12
            Case colDataTypeEnum.colDataTypeBulkModulus
                UnitType = 12
            Case colDataTypeEnum.colDataTypePoissonRatio
                UnitType = -1
        End Select
        With GRD_Data
            ' This Select has only Case Else, so the same rule holds for every form usage: a
            ' negative family cancels the edit, and anything else loads the units string for that
            ' family.
            Select Case mvarFormUsageType
                Case Else
                    If UnitType < 0 Then
                        Cancel = True
                    Else
                        .ComboList = GetGridComboUnitString(UnitType)
                    End If
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Fills the parameter-name combo for a column from the form usage and the column's data type.
    ''' Items are pipe-separated for the grid's ComboList. Combinations with no case leave the
    ''' current ComboList as it is.
    ''' </summary>
    Private Sub SetGridParameterComboBoxLists(ByRef Col As Integer, ByRef Cancel As Boolean)
        With GRD_Data
            Select Case mvarFormUsageType
                Case formusageEnum.formusagePump
                    Select Case ColDataType(Col)
                        Case colDataTypeEnum.colDataTypeVolMassFlow
                            .ComboList = "Volumetric|Mass"
                        Case colDataTypeEnum.colDataTypeHeadPressure
                            .ComboList = "Head|Pressure"
                        Case colDataTypeEnum.colDataTypeNPSH
                            Cancel = True 'Units are not editable for NPSH
                        Case colDataTypeEnum.colDataTypeEffPower
                            .ComboList = "Efficiency|Power"
                    End Select
                Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageReliefValve
                    Select Case ColDataType(Col)
                        Case colDataTypeEnum.colDataTypeVolMassFlow
                            ' Spray junctions are limited to volumetric or mass flow. Other
                            ' junctions and relief valves also offer Velocity and Reynolds, which
                            ' map to codes 2 and 3.
                            If JctIsSpray = True Then
                                .ComboList = "Volumetric|Mass"
                            Else
                                .ComboList = "Volumetric|Mass|Velocity|Reynolds"
                            End If
                        Case colDataTypeEnum.colDataTypeHeadPressure
                        Case colDataTypeEnum.colDataTypeKVariable, colDataTypeEnum.colDataTypeCvVariable, colDataTypeEnum.colDataTypeKvVariable
                            .ComboList = "Loss Factor"
                    End Select
                Case formusageEnum.formusageSpecialValve
                    'NOTE: The data type file is used to dimension the combo list
                    'property for the grid cells
                Case formusageEnum.formusageFluidProperties, formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageSolidProperties
                    'Do nothing to combo list
                Case formusageEnum.formusageHexHeatRate
                    ' The heat-rate form offers only two flow types, and only "Heat Rate" for the
                    ' dependent column.
                    Select Case ColDataType(Col)
                        Case colDataTypeEnum.colDataTypeVolMassFlow
                            .ComboList = "Volumetric|Mass"
                        Case colDataTypeEnum.colDataTypeHeatRate
                            .ComboList = "Heat Rate"
                    End Select
            End Select
        End With
    End Sub

    ''' <summary>
    ''' A change in the selected D50 units re-reads the D50/D85 values from the grid.
    ''' </summary>
    Private Sub CMB_D50_Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_D50_Units.SelectedIndexChanged
        UpdateD50D85FromGrid()
    End Sub
    ''' <summary>
    ''' Sets up the form to edit the heat-rate curve of the junction behind SourceForm. It builds a
    ''' two-column grid (flow as X, heat rate as Y), one chart, and the raw data and curve-fit
    ''' constants taken from the junction.
    ''' </summary>
    Public Sub ShowHexHeatRateData(ByRef SourceForm As HexForm)
        Dim I As Integer
        Dim DataRowIndex As Integer
        Dim ICol As Integer
        Dim IRow As Integer
        Dim Y As Double
        Dim UnitsName As String
        Dim FamilyIndex As Integer

        ' In EXE mode, any later error in this method is skipped and execution goes on with the
        ' next statement.
        If EXE_Mode = True Then On Error Resume Next
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        HelpContextID = 563
        LoadFormControls()
        ClearGraphs()
        ' LoadFlag stays True while the form is filled, and is cleared only after the graph and
        ' curve-fit components are loaded.
        LoadFlag = True
        PumpConfigDataStatus = ConfigStatus.statusNONE
        OPT_ConfigurationMethod_Simple.Checked = True
        mvarFormUsageType = formusageEnum.formusageHexHeatRate
        mvarConfigType = pumpconfigtype.configOther

        mvarCurrentConfig = 0
        ' With two data columns, each ReDim gives indices 0 to 2. Column 0 is the fixed count
        ' column, column 1 is the flow X and column 2 is the heat rate Y.
        NumDataCols = 2
        ReDim ColDataType(NumDataCols)
        ReDim ColEditType(NumDataCols)
        ReDim ColUnitFamily(NumDataCols)
        ReDim ColUnits(NumDataCols)
        ReDim ColCurveFitConstants(NumDataCols)
        ReDim ColDependantType(NumDataCols)
        ReDim ColYRawDataIndex(NumDataCols)
        ReDim ColPropertyObjIndex(NumDataCols)
        ' Each fittable column starts as a polynomial with no constants and five slots, 0 to 4.
        ' These are the slots filled from the junction further down.
        For I = 1 To NumDataCols
            ColCurveFitConstants(I).NumConstants = 0
            ColCurveFitConstants(I).CurveFitType = curvefittypeEnums.curvefittypePolynomial
            ReDim ColCurveFitConstants(I).ConstVal(4)
        Next I
        ICol = 0
        ColDataType(ICol) = colDataTypeEnum.colDataTypeCount
        ColEditType(ICol) = colEditTypeEnum.colEditFixed 'Fixed
        ColDependantType(ICol) = colDependantTypeEnum.colNotCurveFit
        ' A raw index of -1 marks a column with no raw data. The copy loop only reads columns
        ' whose index is above 0.
        ColYRawDataIndex(ICol) = -1

        ICol = 1
        ColDataType(ICol) = colDataTypeEnum.colDataTypeVolMassFlow
        ColEditType(ICol) = colEditTypeEnum.colEditYes 'Yes
        ColDependantType(ICol) = colDependantTypeEnum.colIndependantX
        ' Raw index 0 is the X data. Because the copy loop only takes Y indices above 0, column 1
        ' is filled from XValue in a separate step.
        ColYRawDataIndex(ICol) = 0 'This is the column in the raw data

        ICol = 2
        ColDataType(ICol) = colDataTypeEnum.colDataTypeHeatRate
        ColEditType(ICol) = colEditTypeEnum.colEditYes 'Yes
        ColUnitFamily(ICol) = 25 'Heat rate family
        ColDependantType(ICol) = colDependantTypeEnum.colDependantY
        ColYRawDataIndex(ICol) = 1 'This is the column in the raw data
        NumDataCharts = 1
        ' There is one chart at index 0. Its Y arrays are sized NumYCols plus 1 and used from
        ' index 1, so YCol(1) = 2 plots grid column 2 against XCol 1.
        ReDim DataChartDefinition(NumDataCharts - 1)

        With DataChartDefinition(0)
            .ChartOrder = 0
            .NumYCols = 1
            ReDim .YCol(.NumYCols) 'The number corresponds to the column in the grid
            ReDim .YOnRight(.NumYCols)
            ReDim .YDataOnly(.NumYCols)
            ReDim .ShowYAxisText(.NumYCols)


            .XCol = 1
            .YCol(1) = 2
            .YOnRight(1) = False
            .YDataOnly(1) = False
            .ShowYAxisText(1) = True
            .TabCaption = GetColDataTypeStringForCol(.YCol(1), False)
            .Title = ""
        End With
        Me.Width = 650
        Me.Height = 525
        Me.MinimumSize = New System.Drawing.Size(New System.Drawing.Point(485, 400))
        ' Two frozen header rows give FirstDataRowOffset = 2, so raw point 1 goes to grid row 3,
        ' the first data row in the layout notes.
        GRD_Data.FrozenRows = 2
        FirstDataRowOffset = GRD_Data.FrozenRows
        SizeGrid(True, True)
        ArrangeForm()
        ' The status is set to none again after the form is sized and arranged.
        PumpConfigDataStatus = ConfigStatus.statusNONE 'Reset it so that the function returns true and saves the data
        Me.Text = SourceForm.FormJctObj.SpecificJunctionType.JctTypeName & " Heat Rate Curve Fit"

        With SourceForm
            'First import the heat rate raw data set
            If .TempHeatRawDataObj Is Nothing Then
                .TempHeatRawDataObj = New CRawDataSet
                If UnitsExist(.FormJctObj.JHeatExch.HeatRateRawDataFileName) Then
                    DataRowIndex = RawDataManager.GetDataSetIndex(.FormJctObj.JHeatExch.HeatRateRawDataFileName)
                    If DataRowIndex > 0 Then
                        'Load the data set
                        With .TempHeatRawDataObj
                            .ParseDataSetData(RawDataManager(DataRowIndex).BuildDataSetData(True), 1, True)
                            .TempObjIndex = DataRowIndex 'This is the index to the raw data set that corresponds to this table data
                            'So that graphs can be drawn
                            'Note that this may not be the index into the raw data manager
                            .AddRefObj(SourceForm.cFormJCTObj.Number, ScenarioMgr.CurrentNumber, 1)
                        End With
                    End If
                End If
            End If


            'Reset the RawDataObj to only have one data set with one Y column
            RawDataObj = Nothing
            RawDataObj = New CRawDataSet
            ' A new RawDataObj is given exactly one Y group and then filled from the source form's
            ' set. The Y group matches raw index 1 used by column 2.
            RawDataObj.ResetNumYGroups(1)

            RawDataObj.CopyMeFrom(.TempHeatRawDataObj)
        End With

        ' Get Flow type on heat rate tab
        With SourceForm.cFormJCTObj.SpecificJunctionType
            ICol = 1                'X variable corresponds to column 1
            ' FlowType is read from the junction here. SetGridParameterUnitsComboBoxLists uses it
            ' later to build the flow units list.
            FlowType = .HeatRateFlowType
            'Set column properties for the flow (dependant X variable)
            ColUnitFamily(ICol) = CInt(FlowParameterUnitType(FlowType))
            'Set parameter text ID or parameter descriptor text
            GRD_Data.Cell(CellPropertySettings.flexcpText, 1, ICol) = FlowParameterText(FlowType, 2)
            'Set default units
            UnitsName = .HeatRateFlowUnits
            ' The junction's stored units are used if UnitsExist accepts them. Otherwise the
            ' family's preferred units are used, and a Reynolds flow (family -1) gets blank cell
            ' text with "None" stored in ColUnits.
            If UnitsExist(UnitsName) = True Then
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, ICol) = UnitsName
                ColUnits(ICol) = UnitsName
            Else
                FamilyIndex = FlowParameterUnitType(FlowType)
                If FamilyIndex >= 0 Then
                    UnitsName = ParameterData.PreferredUnits(FamilyIndex)

                    GRD_Data.Cell(CellPropertySettings.flexcpText, 2, ICol) = UnitsName
                    ColUnits(ICol) = UnitsName
                Else
                    GRD_Data.Cell(CellPropertySettings.flexcpText, 2, ICol) = ""
                    ColUnits(ICol) = "None"
                End If

            End If
            ICol = 2
            GRD_Data.Cell(CellPropertySettings.flexcpText, 1, ICol) = "Heat Rate"
            UnitsName = .HeatRateCurveUnits
            If UnitsExist(UnitsName) = True Then
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, ICol) = UnitsName
                ColUnits(ICol) = UnitsName
            Else
                ' The fallback uses family 25, the same family set in ColUnitFamily(2) and used
                ' for heat-rate columns in SetGridParameterUnitsComboBoxLists.
                UnitsName = ParameterData.PreferredUnits(25)
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, ICol) = UnitsName
                ColUnits(ICol) = UnitsName
            End If

            'Copy the heat rate data to the grid

        End With
        With GRD_Data
            ' Raw point IRow goes to grid row IRow + 2. X goes into column 1, and each column with
            ' a raw index above 0 gets its Y value, which here is column 2 only. For example,
            ' point 1 lands in row 3, columns 1 and 2.
            For IRow = 1 To RawDataObj.NumDataPoints
                .TextMatrix(IRow + FirstDataRowOffset, 1) = RawDataObj.XValue(IRow)
                For ICol = 1 To GRD_Data.Cols - 1
                    If ColYRawDataIndex(ICol) > 0 Then
                        Y = RawDataObj.YValue(IRow, ColYRawDataIndex(ICol))
                        ' Y values at or below the value GetSpecialOutputFlags returns are written
                        ' as empty cells, not numbers.
                        If Y > GetSpecialOutputFlags(0, True) Then
                            GRD_Data.TextMatrix(IRow + FirstDataRowOffset, ICol) = RawDataObj.YValue(IRow, ColYRawDataIndex(ICol))
                        Else
                            GRD_Data.TextMatrix(IRow + FirstDataRowOffset, ICol) = ""
                        End If
                    End If
                Next ICol
            Next IRow
        End With
        'Get the data from the JHeatExch object
        With SourceForm.cFormJCTObj.SpecificJunctionType
            ' The fit type is applied both to the column's constants and to the fit-type list
            ' selection.
            ColCurveFitConstants(2).CurveFitType = .HeatRateCurveFitType

            LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(.HeatRateCurveFitType)
            ' All five slots are cleared before the junction's constants are copied, so slots past
            ' NumHeatRateCurveFitConsts stay at zero. That count must not exceed 5, because
            ' ConstVal was sized 0 to 4.
            For I = 0 To 4
                ColCurveFitConstants(2).ConstVal(I) = 0
            Next I
            ColCurveFitConstants(2).NumConstants = .NumHeatRateCurveFitConsts
            For I = 0 To .NumHeatRateCurveFitConsts - 1
                ColCurveFitConstants(2).ConstVal(I) = .HeatRateCurveFitConstant(I)
            Next I


            mvarMaxGraphX = .MaxGraphX
        End With
        DisplayConstants()
        ' A maximum graph X of zero or less shows as an empty text box.
        If mvarMaxGraphX > 0 Then
            TXT_MaxX_0.Text = mvarMaxGraphX
        Else
            TXT_MaxX_0.Text = ""
        End If
        UpdateGraph(-1)
        LoadCurveFitComponents()
        ItemSelectedToFitCurve(8) = True
        LoadFlag = False
        ' The wait cursor is set again for the equation and grid refresh, then set to default once
        ' the form is ready.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        UpdateEqn()
        SetConstantGridHeaders()
        ColorDataGridOptionalColumns()
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
End Class
