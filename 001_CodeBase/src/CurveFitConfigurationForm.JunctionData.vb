' Sets up the shared curve-fit form for one use and moves edited data back out of it. ShowJctData
' sets the column arrays, chart definition, grid headings, grid data and fit constants for a
' junction loss curve, where flow is X and either pressure or a variable K is Y. The two Xfer
' routines write the grid's units and ColCurveFitConstants into an insulation or pipe material
' object, and then hand over RawDataObj. UpdateD50D85FromGrid builds a temporary data set from the
' mesh grid and interpolates the D50 and D85 sizes. The routines share ColCurveFitConstants,
' RawDataObj and LoadFlag, and LoadFlag decides whether a missing mesh distribution raises a
' message box.
Partial Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    Public Sub ShowJctData(ByRef SourceForm As JUNCTION.iSpecWinCurveData, Optional ByVal IsVariableK As Boolean = False)

        ' Calls subroutines to show the data in the form.

        ' Mod Log: 12/9/02

        If EXE_Mode Then
            ' In EXE mode, runtime errors are ignored and execution continues at the next
            ' statement, so a failed step leaves partial setup behind instead of stopping the
            ' load.
            On Error Resume Next
        End If

        Dim Col As Integer, Row As Integer, i As Integer
        Dim s As String
        Dim UnitTag As String

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        HelpContextID = 563

        ' The form controls must be loaded and the graphs cleared before any column, chart or grid
        ' setup below, because those steps overwrite the defaults.
        LoadFormControls()

        ClearGraphs()

        ' LoadFlag stays True until the grid, constants and graph are loaded, so handlers that
        ' check it (such as the mesh message box below) stay quiet during setup.
        LoadFlag = True

        PumpConfigDataStatus = ConfigStatus.statusNONE

        OPT_ConfigurationMethod_Simple.Checked = True  ' Junction loss coef always configured with simple method
        mvarFormUsageType = formusageEnum.formusageNonPumpJct

        mvarConfigType = pumpconfigtype.configOther ' Oct 08: non-pump component
        mvarCurrentConfig = 0 ' Oct 08: non-pump component
        ' Junction data has exactly two data columns, flow and loss, plus column 0. The ReDim
        ' calls below therefore size every per-column array with indices 0 to 2.
        NumDataCols = 2 ' Oct 08: non-pump component

        ReDim ColDataType(NumDataCols)
        ReDim ColEditType(NumDataCols)
        ReDim ColUnitFamily(NumDataCols)
        ReDim ColUnits(NumDataCols)
        ReDim ColCurveFitConstants(NumDataCols)
        ReDim ColDependantType(NumDataCols)
        ReDim ColYRawDataIndex(NumDataCols)
        ReDim ColPropertyObjIndex(NumDataCols)

        ' Each fit column starts as an empty polynomial with five constant slots (ConstVal indices
        ' 0 to 4), which matches the 0-to-4 loops used later.
        For Col = 1 To NumDataCols
            ColCurveFitConstants(Col).NumConstants = 0
            ColCurveFitConstants(Col).CurveFitType = curvefittypeEnums.curvefittypePolynomial
            ReDim ColCurveFitConstants(Col).ConstVal(4)
        Next Col

        ' Column 0 is a fixed count column that is never curve fit and has no raw-data Y index
        ' (-1).
        Col = 0
        ColDataType(Col) = colDataTypeEnum.colDataTypeCount
        ColEditType(Col) = colEditTypeEnum.colEditFixed
        ColUnitFamily(Col) = UnitFamilyEnum.unitsfamilytime
        ColDependantType(Col) = colDependantTypeEnum.colNotCurveFit
        ColYRawDataIndex(Col) = -1
        ' Column 1 holds the independent flow values and maps to raw-data index 0, which is the X
        ' value and not a Y group.
        Col = Col + 1
        ColDataType(Col) = colDataTypeEnum.colDataTypeVolMassFlow
        ColEditType(Col) = colEditTypeEnum.colEditYes
        ColDependantType(Col) = colDependantTypeEnum.colIndependantX
        ColYRawDataIndex(Col) = 0
        Col = Col + 1
        ' Column 2 is the fitted Y column, reading raw-data Y group 1. Its data type depends on
        ' whether a variable K or a pressure loss is being fit.
        If (IsVariableK = True) Then
            ColDataType(Col) = colDataTypeEnum.colDataTypeKVariable
        Else
            ColDataType(Col) = colDataTypeEnum.colDataTypeHeadPressure
        End If
        ColEditType(Col) = colEditTypeEnum.colEditYes
        ColDependantType(Col) = colDependantTypeEnum.colDependantY
        ColYRawDataIndex(Col) = 1

        ' A single chart with one Y series: column 1 is plotted on X and column 2 on the left Y
        ' axis. The Y arrays are sized 0 to 1, and only index 1 is used.
        NumDataCharts = 1
        ReDim DataChartDefinition(NumDataCharts - 1)
        With DataChartDefinition(0)
            .ChartOrder = 0
            .NumYCols = 1 ' number of Y cols
            ReDim .YCol(.NumYCols)
            ReDim .YOnRight(.NumYCols)
            ReDim .YDataOnly(.NumYCols)
            ReDim .ShowYAxisText(.NumYCols)
            .XCol = 1
            .YCol(1) = 2
            .YOnRight(1) = False
            .YDataOnly(1) = False
            .ShowYAxisText(1) = True
            .TabCaption = "Junction Graph"
            .Title = ""
        End With

        Width = 650
        Height = 525
        MinimumSize = New Size(485, 400)

        ' The two frozen rows hold the parameter name (row 1) and the units (row 2). Data point n
        ' is written to grid row n + 2, so the first point lands in row 3.
        GRD_Data.FrozenRows = 2
        FirstDataRowOffset = GRD_Data.FrozenRows
        SizeGrid(True, True)

        ArrangeForm()

        PumpConfigDataStatus = ConfigStatus.statusNONE

        ' The window title comes from the junction type's own name.
        Me.Text = SourceForm.cFormJctObj.SpecificJunctionType.JctTypeName & " Loss Curve Fit"

        ' load a raw data set object with the pipe circular area data
        With SourceForm
            ' If pipe area raw data file not specified, create a temp raw data object to use
            '  NOTE THAT THIS IS NOT USED FOR JUNCTIONS!!
            If .cTempRawDataObj Is Nothing Then
                ' A temporary raw data object is created only when the junction does not have one
                ' yet. It is filled only when UnitsExist accepts the junction's raw data file name
                ' and RawDataManager returns a positive index for it.
                .cTempRawDataObj = New CRawDataSet
                ' if junction has a circular area data set, load the data to the data set
                If UnitsExist(.cFormJctObj.RawDataFileName) Then
                    i = RawDataManager.GetDataSetIndex(.cFormJctObj.RawDataFileName)
                    If i > 0 Then
                        s = RawDataManager(i).BuildDataSetData(True)
                        With .cTempRawDataObj
                            .ParseDataSetData(s, 1, True)
                            .TempObjIndex = i
                            ' Records that this junction, in the current scenario, refers to the
                            ' managed data set.
                            .AddRefObj(SourceForm.cFormJctObj.Number, ScenarioMgr.CurrentNumber, 1) ' add a reference to the object
                        End With
                    End If
                End If
            End If
        End With

        ' The form edits its own new CRawDataSet with one Y group, filled through CopyMeFrom from
        ' the junction's temporary data set.
        RawDataObj = Nothing ' full raw data set object
        RawDataObj = New CRawDataSet
        RawDataObj.ResetNumYGroups(1)
        RawDataObj.CopyMeFrom(SourceForm.cTempRawDataObj)

        With SourceForm.cFormJctObj.SpecificJunctionType
            Col = 1
            FlowType = .FlowType
            ColUnitFamily(Col) = FlowParameterUnitType(FlowType)
            ' Row 1 of column 1 gets the flow parameter heading. Row 2 gets the junction's stored
            ' flow units, falling back to the preferred units of the flow unit family.
            GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, Col, FlowParameterText(FlowType, 2)) ' Add Param and symbol column headings
            UnitTag = .FlowUnits
            If UnitsExist(UnitTag) Then
                GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, Col, UnitTag)
                ColUnits(Col) = UnitTag
            Else ' set default
                ' If the flow type has no unit family (negative index), the units cell is left
                ' blank and the column's units are recorded as "None".
                i = FlowParameterUnitType(FlowType)
                If i >= 0 Then
                    UnitTag = ParameterData.PreferredUnits(i)
                    GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, Col, UnitTag)
                    ColUnits(Col) = UnitTag
                Else
                    GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, Col, "")
                    ColUnits(Col) = "None"
                End If
            End If

            Col = 2
            ' For variable K, the column 2 heading cells are only shaded, and no pressure type or
            ' units are assigned. Otherwise column 2 takes the pressure heading and the stored or
            ' preferred pressure units.
            If IsVariableK Then
                CommonControls.SetGridCellColor(GRD_Data, System.Drawing.SystemColors.ButtonFace, 1, Col)
                CommonControls.SetGridCellColor(GRD_Data, System.Drawing.SystemColors.ButtonFace, 2, Col)
            Else
                PressureType = .PressureType
                ColUnitFamily(Col) = PressureParameterUnitType(PressureType)
                GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, Col, PressureParameterText(PressureType, 0, 2, False)) ' Add Param and symbol column headings
                UnitTag = .PressureUnits
                If UnitsExist(UnitTag) Then
                    GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, Col, UnitTag)
                    ColUnits(Col) = UnitTag
                Else ' set default
                    UnitTag = ParameterData.PreferredUnits(PressureParameterUnitType(PressureType))
                    GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, Col, UnitTag)
                    ColUnits(Col) = UnitTag
                End If
            End If

            ' set t/f for spray jct
            If SourceForm.cFormJctObj.JctType = eJctType.SprayJct Then
                ' JctIsSpray is set only here, from whether the junction is a spray junction.
                JctIsSpray = True
            Else
                JctIsSpray = False
            End If
        End With

        ' load the data
        With GRD_Data
            ' Loads every stored point. X goes to column 1, and each column with a positive Y
            ' index gets that Y group. For example, point 1 with Y group 1 fills grid row 3,
            ' columns 1 and 2.
            For Row = 1 To RawDataObj.NumDataPoints
                .set_TextMatrix(Row + FirstDataRowOffset, 1, CStr(RawDataObj.XValue(Row)))
                For Col = 1 To (GRD_Data.Cols - 1)
                    If ColYRawDataIndex(Col) > 0 Then
                        ' Y values at or below the threshold from GetSpecialOutputFlags(0, True)
                        ' are shown as blank cells instead of numbers.
                        If RawDataObj.YValue(Row, ColYRawDataIndex(Col)) > GetSpecialOutputFlags(0, True) Then
                            GRD_Data.set_TextMatrix(Row + FirstDataRowOffset, Col, CStr(RawDataObj.YValue(Row, ColYRawDataIndex(Col))))
                        Else
                            GRD_Data.set_TextMatrix(Row + FirstDataRowOffset, Col, "")
                        End If
                    End If
                Next Col
            Next Row
        End With

        ' set the default density unit list
        Load_Density_Units(CMB_UserRefDensityUnits)

        ' set the unsteady variables
        With SourceForm.cFormJctObj.SpecificJunctionType
            ' Restores the reference density option. The user value and its units are applied only
            ' when the density is user specified.
            Select Case .RefDensityType
                Case refdensityEnum.NoCorrection
                    OPT_NoDensityCorrection.Checked = True
                Case refdensityEnum.WaterAtSTP
                    OPT_WaterSTP.Checked = True
                Case refdensityEnum.UserSpecified
                    OPT_UserSpecified.Checked = True
                    TXT_UserRefDensity.Text = .RefDensityUserValue
                    ' Oct 06
                    CMB_UserRefDensityUnits.AFTListSetSelectedItem(CStr(.RefDensityUserUnits))
            End Select
            Col = 2
            ColCurveFitConstants(Col).CurveFitType = .CurveFitType
            ' For a variable-K fit, the list is reloaded with the restricted set of methods before
            ' the stored fit type is selected by value.
            If .CurveFitType = curvefittypeEnums.curvefittypeVariableK Then LoadCurveFitTypes(LST_CurveFitType, -2, True) ' in this case only want Cv ff and hf methods since special load routine loads only special value vs. flow data
            LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(.CurveFitType)

            ' All five constant slots are cleared first, and then the stored count is copied. With
            ' 3 constants, slots 0 to 2 are filled and slots 3 and 4 stay 0. The count must not
            ' exceed the five slots.
            For i = 0 To 4
                ColCurveFitConstants(Col).ConstVal(i) = 0
            Next i
            ColCurveFitConstants(Col).NumConstants = .NumCurveFitConsts
            For i = 0 To .NumCurveFitConsts - 1
                ColCurveFitConstants(Col).ConstVal(i) = .CurveFitConstant(i)
            Next i

            ' Dec 06: use pump curve fit type as placeholder for max X graph value
            mvarMaxGraphX = .MaxGraphX
        End With

        DisplayConstants()

        ' A maximum graph X of zero or less means no limit and is shown as an empty box.
        If mvarMaxGraphX > 0.0# Then
            TXT_MaxX_0.Text = CStr(mvarMaxGraphX)
        Else
            TXT_MaxX_0.Text = ""
        End If

        UpdateGraph(-1)

        ' load the components
        LoadCurveFitComponents()
        ' Marks the column that the curve is fit to: the variable-K column or the reference
        ' pressure column, matching the Y data type chosen above.
        If IsVariableK Then
            ItemSelectedToFitCurve(eGrdDataCols.colRefPressVar) = True
        Else
            ItemSelectedToFitCurve(eGrdDataCols.colRefPress) = True
        End If
        ' Loading is complete. LoadFlag is cleared before UpdateEqn and the frame, header and
        ' colour updates so that these run as normal edits.
        LoadFlag = False

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        UpdateEqn()


        SetRefDensityFrame()

        SetConstantGridHeaders()

        ColorDataGridOptionalColumns()

        GRD_Data.Focus()
        ' Places the cursor on row 3, the first data row below the two frozen heading rows.
        GRD_Data.Row = 3 ' set to the first data entry row
        GRD_Data.Col = 1
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Public Sub ShowSpecialValveData(ByRef SourceForm As Windows.Forms.Form)

        ' Mod Log: April 8, 2003

        If EXE_Mode Then
            On Error Resume Next
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        LoadFlag = True

        HelpContextID = 563

        ClearGraphs()

        PumpConfigDataStatus = ConfigStatus.statusNONE

    End Sub

    ''' <summary>
    ''' Writes the form's contents into the insulation object being edited.
    ''' TransferUnitsToRawDataObj runs first so that RawDataObj carries the current units before it
    ''' is handed to the object.
    ''' </summary>
    Public Sub XferInsulationDataFromForm(ByRef SourceForm As InsulationEditListForm)
        ' transfer data from the form to the insulation data object
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer, Col As Integer, j As Integer

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' transfer the unit data
        TransferUnitsToRawDataObj()

        With SourceForm.CurrentInsulationObj
            .Name = Trim(TXT_Name.Text)
            ' The name is trimmed and then passed through Clean_String, so commas cannot reach the
            ' stored name.
            .Name = Clean_String(.Name) ' no longer allow comma

            .MaxTemp = CSng(TXT_MaxTemp.Text)
            .MinTemp = CSng(TXT_MinTemp.Text)
            ' Temperature units are read from the units row (row 2) of the X column (column 1).
            .TemperatureUnits = CStr(GRD_Data.get_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, 1))

            ' Checks property indices 0 to 2. Polynomial properties take their fit from their grid
            ' column, and a used non-polynomial property 0 takes a single typed-in value.
            For i = 0 To 2

                If .PhysicalPropertyIsPolynomial(i) Then ' store polynomial constants
                    Col = GetGridColForPropertyIndex(i)
                    ' Without data in the property's column, the units become "None", and
                    ' UnitsExist then skips storing any fit for that property.
                    If DataExistsForColumn(Col, 0) = True Then
                        .PropertyUnits(i) = CStr(GRD_Data.get_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, Col))
                    Else
                        .PropertyUnits(i) = "None"
                    End If
                    ' The fit type comes from the single curve-fit list, so every stored
                    ' polynomial property gets the list's current selection. Only the polynomial
                    ' case copies constants, after clearing all five slots.
                    If UnitsExist(.PropertyUnits(i)) Then
                        .CurveFitType(i) = LST_CurveFitType.AFTListSelectedValue
                        Select Case .CurveFitType(i)
                            Case curvefittypeEnums.curvefittypePolynomial
                                .NumCurveFitConsts(i) = ColCurveFitConstants(Col).NumConstants
                                For j = 0 To 4
                                    .CurveFitConstant(i, j) = 0
                                Next j
                                For j = 0 To ColCurveFitConstants(Col).NumConstants - 1
                                    .CurveFitConstant(i, j) = ColCurveFitConstants(Col).ConstVal(j)
                                Next j
                            Case 2
                                .NumCurveFitConsts(i) = 0
                        End Select
                    End If
                ' A used property that is not a polynomial is stored only for index 0 (density):
                ' fit type 1, one constant taken from the density text box, and its units from the
                ' density unit box.
                ElseIf .PhysicalPropertyIsUsed(i) Then
                    Select Case i
                        Case 0
                            .PropertyUnits(i) = CMB_MaterialDensityUnits.Text
                            .CurveFitType(i) = 1
                            .NumCurveFitConsts(i) = 1
                            For j = 0 To 4
                                .CurveFitConstant(i, j) = 0
                            Next j
                            .CurveFitConstant(i, 0) = CSingle(TXT_MaterialDensity.Text, False, False)

                    End Select

                End If

            Next i

            ' When RawDataObj exists, the object builds its raw data set from it. Otherwise any
            ' existing raw data set is destroyed.
            If Not (RawDataObj Is Nothing) Then
                .CreateRawDataSet(RawDataObj)
            Else
                .DestroyRawDataSet()
            End If
        End With

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Does the same transfer as the insulation routine, but into a separately passed pipe material
    ''' object. It checks property indices 0 to 4 and stores constants through PropertyConstant. It
    ''' sets no name.
    ''' </summary>
    Public Sub XferPipeMaterialDataFromForm(ByRef SourceForm As MaterialEditForm, ByRef LocalMaterialObj As CPipeMaterial)
        ' transfer data from the form to the pipe material data object
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer, Col As Integer, j As Integer

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' transfer the unit data
        TransferUnitsToRawDataObj()

        With LocalMaterialObj

            .MaxTemp = CSng(TXT_MaxTemp.Text)
            .MinTemp = CSng(TXT_MinTemp.Text)
            .TemperatureUnits = CStr(GRD_Data.get_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, 1))

            For i = 0 To 4

                ' Unlike the insulation routine, a property needs to be both polynomial and used
                ' before its grid column is read.
                If .PhysicalPropertyIsPolynomial(i) And .PhysicalPropertyIsUsed(i) Then ' store polynomial constants
                    Col = GetGridColForPropertyIndex(i)
                    If DataExistsForColumn(Col, 0) = True Then
                        .PropertyUnits(i) = CStr(GRD_Data.get_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, Col))
                    Else
                        .PropertyUnits(i) = "None"
                    End If
                    If UnitsExist(.PropertyUnits(i)) Then
                        .CurveFitType(i) = LST_CurveFitType.AFTListSelectedValue
                        Select Case .CurveFitType(i)
                            Case curvefittypeEnums.curvefittypePolynomial
                                .NumCurveFitConsts(i) = ColCurveFitConstants(Col).NumConstants
                                For j = 0 To 4
                                    .PropertyConstant(i, j) = 0
                                Next j
                                For j = 0 To ColCurveFitConstants(Col).NumConstants - 1
                                    .PropertyConstant(i, j) = ColCurveFitConstants(Col).ConstVal(j)
                                Next j
                            Case 2
                                .NumCurveFitConsts(i) = 0
                        End Select
                    End If
                ElseIf .PhysicalPropertyIsUsed(i) Then
                    Select Case i
                        Case 0
                            .PropertyUnits(i) = CMB_MaterialDensityUnits.Text
                            .CurveFitType(i) = 1
                            .NumCurveFitConsts(i) = 1
                            For j = 0 To 4
                                .PropertyConstant(i, j) = 0
                            Next j
                            .PropertyConstant(i, 0) = CSingle(TXT_MaterialDensity.Text, False, False)

                    End Select

                End If

            Next i

            If Not (RawDataObj Is Nothing) Then
                .CreateRawDataSet(RawDataObj)
            Else
                .DestroyRawDataSet()
            End If
        End With

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads percent (column 2) and size (column 1) pairs from the mesh grid and interpolates the
    ''' sizes at 50 and 15 percent into TXT_D50 and TXT_D85. An empty first cell clears both boxes.
    ''' </summary>
    Private Sub UpdateD50D85FromGrid()
        ' updates the d50 particle size based on data in the updated grid
        ' In: none
        ' Out: none (m/Write form text displays updated with final d50 values if possible)
        ' Mod Log: May 2, 2004

        If EmptyString(GRD_MeshData.get_TextMatrix(1, 1)) Then
            ' The warning beep and message appear only outside loading. During a load the boxes
            ' are cleared silently.
            If LoadFlag = False Then
                Beep()
                Windows.Forms.Cursor.Current = Cursors.Default
                MsgBox("You must enter a particle size distribution data in table below.", vbExclamation, AFTAppName)
            End If
            TXT_D50.Text = ""
            TXT_D85.Text = ""
        Else

            Dim MeshData As CRawDataSet ' raw data set object for secondary data
            Dim Rad50 As Single
            Dim Rad85 As Single
            Dim Per50 As Single
            Dim Row As Integer
            Dim DataIndex As Integer
            Dim myTable As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

            ' instantiate the object
            MeshData = New CRawDataSet

            ' load the data
            myTable = GRD_MeshData
            ' Rows with an empty percent cell are skipped. Each remaining row adds a point with
            ' the percent as X and the size as Y.
            For Row = 1 To myTable.Rows - 1
                If Len(myTable.get_TextMatrix(Row, 2)) > 0 Then
                    Per50 = CSingle(myTable.get_TextMatrix(Row, 2), False, False) ' CPerPds
                    Rad50 = CSingle(myTable.get_TextMatrix(Row, 1), False, False) ' particle rad in in
                    DataIndex = MeshData.AddXYData(Per50, Rad50, 1, -3, False)
                End If
            Next Row

            ' now determine the median radius 
            If MeshData.NumDataPoints > 0 Then
                With MeshData
                    ' The size at the 50 percent point is interpolated from the
                    ' percent-versus-size points just added.
                    Rad50 = .GetInterpolatedValue(50.0#, 1, True, False, 0)
                    ' A result of zero or less leaves the box empty. Otherwise the size is
                    ' multiplied by the feet-per-mm factor, divided by 1000, converted to the
                    ' units chosen in CMB_D50_Units, and formatted with 3 as the final
                    ' FormattedNumber argument.
                    If Rad50 <= 0.0# Then
                        TXT_D50.Text = ""
                    Else
                        ' get the diameter in equiv sand grain mm, convert to mm, covert to proper units
                        Rad50 = Rad50 * Convert_To_Feet("mm") / 1000.0F * Convert_From_Feet(CMB_D50_Units.Text) ' convert from ft to current diameter/radius units (neglects that particle diam is measured as mm)
                        TXT_D50.Text = FormattedNumber(Rad50, Rad50, Rad50, 3)
                    End If
                    ' D85 is read at the 15 percent point and converted with the same factor and
                    ' the same unit box as D50.
                    Rad85 = .GetInterpolatedValue(15.0#, 1, True, False, 0)
                    If Rad85 <= 0.0# Then
                        TXT_D85.Text = ""
                    Else
                        ' get the diameter in mm
                        Rad85 = Rad85 * Convert_To_Feet("mm") / 1000.0F * Convert_From_Feet(CMB_D50_Units.Text) ' convert from ft to current diameter/radius units (neglects that particle diam is measured as mm)
                        TXT_D85.Text = FormattedNumber(Rad85, Rad85, Rad85, 3)
                    End If
                End With
            Else
                TXT_D50.Text = ""
                TXT_D85.Text = ""
            End If

        End If

    End Sub

End Class
