Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System.Windows.Forms
Imports System.Diagnostics
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    Public Sub ShowPumpData(ByRef FormJctObj As CJctCommon, ByVal LocalCallingForm As PumpForm)

        ' In EXE_Mode every runtime error is skipped and the next statement runs, so a failing
        ' step can leave the form partly loaded instead of stopping; outside that mode errors
        ' reach the caller.
        If EXE_Mode Then On Error Resume Next
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        LoadFlag = True

        HelpContextID = 509

        LoadFormControls()

        ClearGraphs()

        mvarFormUsageType = formusageEnum.formusagePump
        Me.Text = "Compressor/Fan Configuration"
        mvarPumpName = FormJctObj.Name
        mvarPumpJctIndex = FormJctObj.JctIndex


        Dim xIndex As Integer
        Dim yIndex As Integer
        Dim NPSHIndex As Integer
        Dim EffIndex As Integer
        Dim pg As Integer
        Dim ii As Integer

        ' Column 0 holds the row labels, so every column array is sized 0 To NumDataCols, giving
        ' four slots: labels, flow, head/pressure and efficiency/power.
        NumDataCols = 3
        'number of columns of data

        ReDim ColDataType(0 To NumDataCols)
        'holds the array defining data types in each column
        ReDim ColEditType(0 To NumDataCols)
        'indicates the edit status of each column (required, optional, non-editable)
        ReDim ColUnitFamily(0 To NumDataCols)
        'holds the distinct unit family for each column
        ReDim ColUnits(0 To NumDataCols)
        'holds the distinct unit for each column
        ReDim ColCurveFitConstants(0 To NumDataCols)
        'holds the curve fit constants for each column
        ReDim ColDependantType(0 To NumDataCols)
        'indicates whether column is dependant or independant variable
        ReDim ColYRawDataIndex(0 To NumDataCols)
        'array that identifies which column is the Y variable for this column
        'used to associate optional variables such as NPSH or efficiency with
        'the correct column of the data set
        ReDim ColPropertyObjIndex(0 To NumDataCols)

        'now load the data types for each column
        'the first column is the row labels
        'the second column MUST be the flow rate (the independant variable)
        For pg = 1 To NumDataCols
            ' Only columns 1 to 3 get curve fit settings; column 0 is never fitted. ConstVal holds
            ' up to five polynomial coefficients (0 to 4), and NumConstants of 0 means no fit yet.
            ColCurveFitConstants(pg).NumConstants = 0
            ColCurveFitConstants(pg).CurveFitType = curvefittypeEnums.curvefittypePolynomial
            ReDim ColCurveFitConstants(pg).ConstVal(0 To 4)
        Next pg

        ii = 0

        ' Column 0 is the fixed label column; a raw data index of -1 marks that it has no raw
        ' data.
        ColDataType(ii) = colDataTypeEnum.colDataTypeCount
        ColEditType(ii) = colEditTypeEnum.colEditFixed
        ColDependantType(ii) = colDependantTypeEnum.colNotCurveFit
        ColYRawDataIndex(ii) = -1


        ii = ii + 1
        ColDataType(ii) = colDataTypeEnum.colDataTypeVolMassFlow
        ColEditType(ii) = colEditTypeEnum.colEditYes
        ColDependantType(ii) = colDependantTypeEnum.colIndependantX
        ColYRawDataIndex(ii) = 0

        ii = ii + 1
        ColDataType(ii) = colDataTypeEnum.colDataTypeHeadPressure
        ColEditType(ii) = colEditTypeEnum.colEditYes
        ColDependantType(ii) = colDependantTypeEnum.colDependantY
        ColYRawDataIndex(ii) = 1

        ii = ii + 1
        ColDataType(ii) = colDataTypeEnum.colDataTypeEffPower
        ColEditType(ii) = colEditTypeEnum.colEditOptional
        ColDependantType(ii) = colDependantTypeEnum.colDependantY
        ' With ii = 3 this gives 2, so flow, head/pressure and efficiency/power map to raw data
        ' indexes 0, 1 and 2.
        ColYRawDataIndex(ii) = ii - 1



        'get index for the flow data
        xIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)

        ' NPSHIndex holds the head/pressure column here, and the composite and performance charts
        ' use it as their Y column.
        NPSHIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)

        ' yIndex is looked up for the NPSH data type, not one of the four column types set above;
        ' its only later use is to take the head/pressure units below.
        yIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeNPSH)

        EffIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)


        ' Each chart's Y arrays are sized 0 To NumYCols and filled from index 1, so slot 0 is
        ' never used.
        NumDataCharts = 3
        'create 3 data chart entries

        ReDim DataChartDefinition(0 To NumDataCharts - 1)

        With DataChartDefinition(0)
            'since this is a pg data chart holding Q and P and effPower then
            'rename it just for consistency
            .ChartOrder = 0
            ' The composite chart plots head/pressure on the left axis and efficiency/power on the
            ' right, both against flow.
            .NumYCols = 2
            ReDim .YCol(0 To .NumYCols)
            ReDim .YOnRight(0 To .NumYCols)
            ReDim .YDataOnly(0 To .NumYCols)
            ReDim .ShowYAxisText(0 To .NumYCols)
            .XCol = xIndex

            .YCol(1) = NPSHIndex
            .YCol(2) = EffIndex
            .YOnRight(1) = False
            .YOnRight(2) = True
            .YDataOnly(1) = False
            .YDataOnly(2) = False
            .ShowYAxisText(1) = True
            .ShowYAxisText(2) = True
            .TabCaption = "Composite Graph"
            .Title = "Compressor/Fan Performance"
        End With

        With DataChartDefinition(1)
            .ChartOrder = 1
            .NumYCols = 1
            ReDim .YCol(0 To .NumYCols)
            ReDim .YOnRight(0 To .NumYCols)
            ReDim .YDataOnly(0 To .NumYCols)
            ReDim .ShowYAxisText(0 To .NumYCols)
            .XCol = xIndex

            .YCol(1) = NPSHIndex
            .YOnRight(1) = False
            .YDataOnly(1) = False
            .ShowYAxisText(1) = True
            .TabCaption = "Performance Graph"
            .Title = "Compressor/Fan Performance"
        End With

        With DataChartDefinition(2)
            ' ChartOrder is set apart from the array index; this third chart uses 3.
            .ChartOrder = 3
            .NumYCols = 1
            ReDim .YCol(0 To .NumYCols)
            ReDim .YOnRight(0 To .NumYCols)
            ReDim .YDataOnly(0 To .NumYCols)
            ReDim .ShowYAxisText(0 To .NumYCols)
            .XCol = xIndex
            .YCol(1) = EffIndex
            .YOnRight(1) = False
            .YDataOnly(1) = False
            .ShowYAxisText(1) = True
            ' PowerType 0 makes the third column efficiency and 1 makes it power; any other value
            ' trips the debug assert and leaves caption and title unset.
            Select Case FormJctObj.JPump.PowerType
                Case 0
                    .TabCaption = "Efficiency Graph"
                    .Title = "Efficiency"
                Case 1
                    .TabCaption = "Power Graph"
                    .Title = "Power"
                Case Else
                    Debug.Assert(False)
            End Select
        End With


        'set all the data charts for no data
        For pg = 0 To NumDataCharts - 1
            DataChartDefinition(pg).DoesChartHaveData = False
        Next pg

        'since this is a single pump form, start with the standard size
        Me.Height = 650
        Me.Width = SinglePumpFormWidth
        ' The user cannot shrink the form below 610 by 430.
        Me.MinimumSize = New System.Drawing.Size(New System.Drawing.Point(610, 430))

        'since this is the configuration form, there is only one frozen
        'row in the grid (the header)
        GRD_Data.FrozenRows = 2
        ' FirstDataRowOffset must be read after FrozenRows is set; row 1 holds the column labels
        ' and row 2 the units, so data begins after them.
        FirstDataRowOffset = GRD_Data.FrozenRows
        SizeGrid(True, True)

        'arrange the form items for pump configuration
        ArrangeForm()

        ' Status starts at statusNONE and changes only after the configurations are loaded below.
        PumpConfigDataStatus = ConfigStatus.statusNONE


        With FormJctObj.JPump


            If .NumConfigs = 0 Then
                'default to a simple configuration
                OPT_ConfigurationMethod_Simple.Checked = True

            ' Simple is chosen for one configuration only when its RPM is zero or less; a single
            ' configuration with a positive RPM opens as multiple.
            ElseIf .NumConfigs <= 1 And .PumpConfig(1).RPM <= 0 Then
                'default to a simple configuration
                OPT_ConfigurationMethod_Simple.Checked = True
            Else
                'default to multiple configuration or simple (if more than one config)
                OPT_ConfigurationMethod_Multiple.Checked = True
            End If


            'set the configuration for some initial form parameters during
            'form load
            FlowType = .FlowType
            ' Each column follows the same rule: saved units are used when they exist, otherwise
            ' the preferred units for the column's unit family are shown and stored.
            ColUnitFamily(xIndex) = FlowParameterUnitType(FlowType)
            'set the column label with the saved label if there was one, otherwise
            'load user preferences
            GRD_Data.set_Cell(CellPropertySettings.flexcpText, 1, xIndex, FlowParameterText(FlowType, 2))
            If UnitsExist(.FlowUnits) Then
                GRD_Data.set_Cell(CellPropertySettings.flexcpText, 2, xIndex, .FlowUnits)
                ColUnits(xIndex) = .FlowUnits
            Else
                GRD_Data.set_Cell(CellPropertySettings.flexcpText, 2, xIndex, ParameterData.PreferredUnits(FlowParameterUnitType(FlowType)))
                ColUnits(xIndex) = ParameterData.PreferredUnits(FlowParameterUnitType(FlowType))
            End If


            PressureType = .PressureType
            ColUnitFamily(NPSHIndex) = PressureParameterUnitType(PressureType)
            'set the column label with the saved label if there was one, otherwise
            'load user preferences
            GRD_Data.set_Cell(CellPropertySettings.flexcpText, 1, NPSHIndex, PressureParameterText(PressureType, 1, 2, False))
            If UnitsExist(.PressureUnits) Then
                GRD_Data.set_Cell(CellPropertySettings.flexcpText, 2, NPSHIndex, .PressureUnits)
                ColUnits(NPSHIndex) = .PressureUnits
            Else
                GRD_Data.set_Cell(CellPropertySettings.flexcpText, 2, NPSHIndex, ParameterData.PreferredUnits(PressureParameterUnitType(PressureType)))
                ColUnits(NPSHIndex) = ParameterData.PreferredUnits(PressureParameterUnitType(PressureType))
            End If

            ' This cell takes the same units as the head/pressure column.
            If yIndex > 0 AndAlso yIndex <= NumDataCols Then
                ColUnits(yIndex) = ColUnits(NPSHIndex)
                GRD_Data.set_Cell(CellPropertySettings.flexcpText, 2, yIndex, ColUnits(yIndex))
            End If


            PowerType = .PowerType
            ColUnitFamily(EffIndex) = EfficiencyParameterUnitType(PowerType)
            'set the column label with the saved label if there was one, otherwise
            'load user preferences
            GRD_Data.set_Cell(CellPropertySettings.flexcpText, 1, EffIndex, EfficiencyParameterText(PowerType, 0))
            If UnitsExist(.PowerUnits) Then
                GRD_Data.set_Cell(CellPropertySettings.flexcpText, 2, EffIndex, .PowerUnits)
                ColUnits(EffIndex) = .PowerUnits
            Else
                GRD_Data.set_Cell(CellPropertySettings.flexcpText, 2, EffIndex, ParameterData.PreferredUnits(EfficiencyParameterUnitType(PowerType)))
                ColUnits(EffIndex) = ParameterData.PreferredUnits(EfficiencyParameterUnitType(PowerType))
            End If

            'set the constants label
            TAB_Data.TabPages(3 + GetGraphIndexForType(colDataTypeEnum.colDataTypeEffPower)).Text = "  " & EfficiencyParameterText(PowerType, 0) & " Graph  "

            ' The grid selection starts on the label row of the flow column.
            GRD_Data.Row = 1
            GRD_Data.Col = xIndex

            OPT_BEP_Calculate.Checked = True

            Load_Density_Units(CMB_UserRefDensityUnits)


            ' Reference density settings come from the specific junction object, not JPump. The
            ' value and units boxes are filled only for UserSpecified; other choices leave them
            ' unchanged.
            With FormJctObj.SpecificJunctionType
                Select Case .RefDensityType
                    Case refdensityEnum.NoCorrection
                        OPT_NoDensityCorrection.Checked = True
                    Case refdensityEnum.WaterAtSTP
                        OPT_WaterSTP.Checked = True
                    Case refdensityEnum.UserSpecified
                        OPT_UserSpecified.Checked = True
                        TXT_UserRefDensity.Text = CStr(.RefDensityUserValue)
                        CMB_UserRefDensityUnits.AFTListSetSelectedItem(CStr(.RefDensityUserUnits))

                    Case Else
                        Debug.Assert(False)

                End Select
            End With

            'check if this is the initial configuration
            If mvarConfigType = pumpconfigtype.configSimple Then
                'this is the simple initial configuration so
                'there has been no created configurations
                'If there is data, use it, else create the resource object
                If .NumConfigs = 0 Then
                    'always destroy and re-create the data set
                    'may destroy the default curve fit chart??
                    RawDataObj = Nothing
                    ' With no saved configurations a fresh two-group raw data set is made; a
                    ' current config of 0 and a max graph X of -1 mark that there is no data or
                    ' scale yet.
                    RawDataObj = New CRawDataSet
                    RawDataObj.ResetNumYGroups(NumYGroupsEnum.twogroups)
                    'get the configuration number of the first configuration
                    mvarCurrentConfig = 0
                    mvarMaxGraphX = -1
                Else
                    ' With saved configurations, the simple method loads only the current one.
                    AddPumpConfig(FormJctObj, .CurrentConfig, LocalCallingForm)
                    mvarCurrentConfig = .CurrentConfig

                End If
                PumpConfigDataStatus = ConfigStatus.statusNONE
            Else
                'there are multiple configs so we need to load each into the
                'config list
                Dim ConfigIndex As Integer
                ' Configurations are numbered from 1, which lets a current config of 0 mean there
                ' is no configuration, as tested below.
                For ConfigIndex = 1 To .NumConfigs
                    AddPumpConfig(FormJctObj, ConfigIndex, LocalCallingForm)
                Next ConfigIndex
                mvarCurrentConfig = .CurrentConfig
                'create the configuration tree based on the available configurations
                BuildConfigTree()
                ' Once several configurations are loaded, switching back to the simple method is
                ' blocked.
                OPT_ConfigurationMethod_Simple.Enabled = False
            End If
            ' A current config of 0 shows an empty grid with constant headers and leaves the
            ' status at statusNONE; any saved configuration opens in statusView.
            If mvarCurrentConfig > 0 Then
                LoadConfigData()

                PumpConfigDataStatus = ConfigStatus.statusView
            Else
                'this is a new configuration with no data
                'set column header formats
                'set constants template
                'and display an empty grid
                SetConstantGridHeaders()
                DisplayConstants()
                PumpConfigDataStatus = ConfigStatus.statusNONE
            End If

            ' PORSourceType -1 means no range, 0 means user limits, and any other value selects
            ' that item in CMB_HIStandard.
            If EnableMisaVoFeatures Then
                'set overall Pump operating range defaults
                If .PORSourceType = -1 Then
                    OPT_PORNone.Checked = True
                    TXT_PORHigh.Text = ""
                    TXT_PORLow.Text = ""
                ElseIf .PORSourceType = 0 Then
                    OPT_PORUserSpec.Checked = True
                    ' Limits of zero or less are shown as blank boxes, not as numbers.
                    If .PORUpper > 0 Then
                        TXT_PORHigh.Text = CStr(.PORUpper)
                    Else
                        TXT_PORHigh.Text = ""
                    End If
                    If .PORLower > 0 Then
                        TXT_PORLow.Text = CStr(.PORLower)
                    Else
                        TXT_PORLow.Text = ""
                    End If
                Else
                    OPT_PORHIStandard.Checked = True
                    CMB_HIStandard.AFTListSetSelectedItem(.PORSourceType, True)
                End If

                'if all four Allowable Operating Range speed parameters (Low flow full and minimum speeds and High flow full and minimum speeds)
                'are missing, then only select Flow only  option button above  otherwise select AOR based on user input.  That is,
                'if any of the four Allowable Operating Range speed parameters have a value, Flow and speeds OR is selected.
                'If Flow only (i.e. no value for any of the four Allowable Operating Range speed parameters) is selected, the four Allowable
                'Operating Range speed parameter controls are disabled and AOR-NO is written as a property to the PDF file.
                'Otherwise, if Flow and speeds are selected, the Allowable Operating Range speed parameter controls are enabled and AOR is written
                'as a property to the libPDF file. If at least one value is entered for any of speeds, it can not be blank or 0 (zero)
                If .AORLowFlowFullSpeed <= 0 And .AORHighFlowFullSpeed <= 0 Then
                    ' Only the two full-speed values decide the option; if both are zero or less,
                    ' any saved minimum-speed values are dropped and all four boxes are cleared.
                    OPT_AORNone.Checked = True
                    TXT_AORLowFlowFullSpeed.Text = ""
                    TXT_AORLowFlowMinSpeed.Text = ""
                    TXT_AORHighFlowFullSpeed.Text = ""
                    TXT_AORHighFlowMinSpeed.Text = ""
                Else
                    OPT_AORUserSpec.Checked = True
                    If .AORLowFlowFullSpeed > 0 Then
                        TXT_AORLowFlowFullSpeed.Text = CStr(.AORLowFlowFullSpeed)
                    Else
                        TXT_AORLowFlowFullSpeed.Text = ""
                    End If
                    If .AORLowFlowMinSpeed > 0 Then
                        TXT_AORLowFlowMinSpeed.Text = CStr(.AORLowFlowMinSpeed)
                    Else
                        TXT_AORLowFlowMinSpeed.Text = ""
                    End If
                    If .AORHighFlowFullSpeed > 0 Then
                        TXT_AORHighFlowFullSpeed.Text = CStr(.AORHighFlowFullSpeed)
                    Else
                        TXT_AORHighFlowFullSpeed.Text = ""
                    End If
                    If .AORHighFlowMinSpeed > 0 Then
                        TXT_AORHighFlowMinSpeed.Text = CStr(.AORHighFlowMinSpeed)
                    Else
                        TXT_AORHighFlowMinSpeed.Text = ""
                    End If

                End If

                ' The label prefers the saved AOR flow units, then the flow column's units, then
                ' the preferred units for the flow type.
                If UnitsExist(.AORFlowUnits) Then
                    LBL_AORFlowUnits.Text = "Flow Units: " & .AORFlowUnits
                ElseIf UnitsExist(ColUnits(GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))) Then
                    LBL_AORFlowUnits.Text = "Flow Units: " & ColUnits(GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
                Else
                    LBL_AORFlowUnits.Text = "Flow Units: " & ParameterData.PreferredUnits(FlowParameterUnitType(FlowType))
                End If

            End If

        End With

        'go through and examine the column set and colorize
        'the required and optional col displays
        ColorDataGridOptionalColumns()

        BTN_CreateQuadratic.Visible = False

        LoadCurveFitComponents()

        ItemSelectedToFitCurve(3) = True

        ' LoadFlag stays True until the curve fit components and the fit selection are set;
        ' UpdateEqn and SetRefDensityFrame run only after it is cleared.
        LoadFlag = False

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        UpdateEqn()

        SetRefDensityFrame()

        For pg = 0 To 4
        Next pg

        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Adds configuration ConfigIndex of the pump being edited to the form's configurations: the
    ''' configuration itself (the pump window's copy, which OK writes back) and a copy of its curve
    ''' raw data set, from the raw data manager when the configuration names one.
    ''' </summary>
    Private Sub AddPumpConfig(ByRef LocalJctObj As CJctCommon, ByVal ConfigIndex As Integer, ByVal LocalCallingForm As PumpForm)
        Dim RawDataIndex As Integer

        If EXE_Mode Then On Error Resume Next

        mvarNumPumpConfigs = mvarNumPumpConfigs + 1
        ReDim Preserve mvarOriginalConfigIndex(mvarNumPumpConfigs)
        ReDim Preserve mvarPumpConfig(mvarNumPumpConfigs)
        ReDim Preserve mvarConfigRawData(mvarNumPumpConfigs)

        mvarOriginalConfigIndex(mvarNumPumpConfigs) = ConfigIndex
        mvarPumpConfig(mvarNumPumpConfigs) = LocalJctObj.JPump.PumpConfig(ConfigIndex)

        mvarConfigRawData(mvarNumPumpConfigs) = New CRawDataSet
        mvarConfigRawData(mvarNumPumpConfigs).ResetNumYGroups(NumYGroupsEnum.twogroups)
        If Not EmptyString(mvarPumpConfig(mvarNumPumpConfigs).RawDataFileName) Then
            RawDataIndex = COMPDATA.RawDataManager.GetDataSetIndex(mvarPumpConfig(mvarNumPumpConfigs).RawDataFileName)
            If RawDataIndex > 0 Then mvarConfigRawData(mvarNumPumpConfigs).CopyMeFrom(COMPDATA.RawDataManager(RawDataIndex))
        End If

    End Sub
End Class
