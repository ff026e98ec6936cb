' Fills the curve-fit configuration form's data grid, fields and fit constants from the currently
' selected stored configuration, and sets up the grid's headers and layout for whichever kind of
' data the form is being used for. LoadConfigData reads one entry of mvarPumpConfig and its paired
' raw data from mvarConfigRawData, writes them into the controls and the per-column fit state
' (ColCurveFitConstants, ColYRawDataIndex), then refreshes the constants display and the graph.
' SetConstantGridHeaders labels header row 0 and the two label rows in column 0, choosing columns
' by data type. SizeGrid sets row heights, column widths and alignment, then resizes the grid to
' fit its columns without growing past its existing width.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the form, then copies the configuration at index mvarCurrentConfig into the text
    ''' boxes, combos, option buttons and data grid, and rebuilds the pressure and power fit
    ''' constants before redrawing. Because the grid rows, the constants and the graph limits are
    ''' all overwritten here, it can be called again whenever the selected configuration changes.
    ''' </summary>
    Private Sub LoadConfigData()
        'Purpose: this procedure loads the data
        ' for the current configuration into the form.

        Dim I As Integer
        Dim J As Integer
        Dim Col As Integer
        Dim FlowCol As Integer
        Dim PressureCol As Integer
        Dim NPSHCol As Integer
        Dim PowerCol As Integer

        Dim OK As Boolean

        ' In EXE mode any error skips to the next statement, so a bad value leaves that control as
        ' it was instead of stopping the load.
        If EXE_Mode Then
            On Error Resume Next
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        EnableTabs(True)

        ' The form is cleared before the index test, so an index of 0 returns with every field
        ' emptied and nothing loaded.
        ClearPumpConfig()

        If mvarCurrentConfig = 0 Then
            Exit Sub
        End If

        FlowCol = GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)
        PressureCol = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)
        NPSHCol = GetGridColForDataType(colDataTypeEnum.colDataTypeNPSH)
        PowerCol = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)

        With mvarPumpConfig(mvarCurrentConfig)

            ' The combo lists are filled before their Text is set below, so a stored value that
            ' matches a list entry is shown against the current list.
            FillComboImpellerDia()
            FillComboRPM()

            TXT_ConfigName.Text = .ConfigName

            ' A negative RPM is the stored marker for "not given" and is shown as the word rather
            ' than as a number.
            If .RPM < 0 Then
                CMB_RPM.Text = "Unspecified"
            Else
                CMB_RPM.Text = CStr(.RPM)
            End If

            ' The diameter counts as given only when it is non-negative and its unit is
            ' recognised; otherwise the combo shows "Unspecified" and the units combo is left
            ' alone.
            If .ImpellerDia < 0 Or UnitsExist(.ImpellerDiaUnits) = False Then
                CMB_ImpellerDia.Text = "Unspecified"
            Else
                CMB_ImpellerDia.Text = CStr(.ImpellerDia)
                ' If the stored unit is not already in the units list it is added; when that also
                ' fails the diameter is shown as unspecified, so a number is never displayed
                ' against the wrong unit.
                OK = Change_ComboBox_ListIndex(CMB_ImpellerDiaUnits, .ImpellerDiaUnits, False, False, False)
                If OK = False Then
                    OK = LoadMissingUnitIntoCombo(CMB_ImpellerDiaUnits, 10, .ImpellerDiaUnits, True)
                    If OK = False Then
                        CMB_ImpellerDia.Text = "Unspecified"
                    End If
                End If
            End If

            ' A runout flow of zero or less leaves the box empty rather than showing 0.
            If .RunoutFlow > 0 Then
                TXT_RunoutFlowRate.Text = CStr(.RunoutFlow)
            Else
                TXT_RunoutFlowRate.Text = ""
            End If

            ' The runout unit label falls back in three steps: the configuration's own unit, then
            ' the unit of the grid's flow column, then the preferred unit for the current flow
            ' type.
            If UnitsExist(.RunoutFlowUnits) = True Then
                LBL_RunOutUnits.Text = .RunoutFlowUnits
            Else
                If UnitsExist(ColUnits(GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))) = True Then
                    LBL_RunOutUnits.Text = ColUnits(GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
                Else
                    LBL_RunOutUnits.Text = ParameterData.PreferredUnits(FlowParameterUnitType(FlowType))
                End If
            End If

            ' A negative exponent means none was stored, and the box then shows the default of 2.
            If .NPSHAffinityExponent >= 0 Then
                TXT_NPSHVarSpeed.Text = CStr(.NPSHAffinityExponent)
            Else
                TXT_NPSHVarSpeed.Text = "2"
            End If

            ' Both BEP options are cleared first so that exactly one of them is checked after the
            ' test below.
            ClearOptions(FRM_BEP)

            ' A recognised BEP unit is what marks the BEP as user-entered; with no such unit the
            ' value is left to be calculated and TXT_BEP is not filled.
            If UnitsExist(.BEPUserUnits) = True Then
                OPT_BEP_UserSpecified.Checked = True
                TXT_BEP.Text = CStr(.BEPUser)
            Else
                OPT_BEP_Calculate.Checked = True
            End If

            RawDataObj = Nothing
            ' RawDataObj is form-level and is shared with the rest of the form, so after this it
            ' refers to the raw points of the configuration being shown.
            RawDataObj = mvarConfigRawData(mvarCurrentConfig)

            With GRD_Data

                If RawDataObj.NumDataPoints >= (.Rows - FirstDataRowOffset) Then

                    I = .Rows

                    .Rows = RawDataObj.NumDataPoints + FirstDataRowOffset + 1

                    ' Only the added rows are numbered here; rows that were already present keep
                    ' their existing labels.
                    For J = (I - FirstDataRowOffset) To (.Rows - FirstDataRowOffset - 1)
                        .TextMatrix(J + FirstDataRowOffset, 0) = CStr(J)
                    Next J

                End If

                ' Column 1 always holds the X value, and each Y group goes to a column chosen by
                ' its position and by how many groups there are.
                For I = 1 To RawDataObj.NumDataPoints

                    .TextMatrix(I + FirstDataRowOffset, 1) = CStr(RawDataObj.XValue(I))

                    For J = 1 To RawDataObj.NumYGroups

                        ' With two groups the second is power; with three an NPSH group sits
                        ' between head and power. For any other group count Col keeps its initial
                        ' 0 and no Y values are written.
                        If RawDataObj.NumYGroups = 2 Then

                            Select Case J

                                Case 1  'Head/Pressure
                                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)

                                Case 2  'Power
                                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)

                            End Select

                        ElseIf RawDataObj.NumYGroups = 3 Then

                            Select Case J

                                Case 1  'Head/Pressure
                                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)

                                Case 2  'NPSH
                                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeNPSH)

                                Case 3  'Power
                                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)

                            End Select

                        End If

                        If Col > 0 Then

                            ' Values at or below the threshold from GetSpecialOutputFlags are
                            ' shown as empty cells instead of numbers.
                            If RawDataObj.YValue(I, J) > GetSpecialOutputFlags(0, True) Then
                                .TextMatrix(I + FirstDataRowOffset, Col) = CStr(RawDataObj.YValue(I, J))

                            Else
                                .TextMatrix(I + FirstDataRowOffset, Col) = ""

                            End If

                            ' Records which raw Y group feeds each grid column, so later code can
                            ' map a column back to its raw data.
                            ColYRawDataIndex(Col) = J

                        End If

                    Next J

                Next I

            End With

            ' The head/pressure column takes the main fit type and the power column takes the
            ' efficiency fit type.
            ColCurveFitConstants(PressureCol).CurveFitType = CType(.CurveFitType, curvefittypeEnums)
            ColCurveFitConstants(PowerCol).CurveFitType = CType(.EffCurveFitType, curvefittypeEnums)

            LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(.CurveFitType)

            ' All five constant slots are zeroed before the stored constants are copied in, so
            ' constants from a previously shown configuration cannot remain beyond the new count.
            For I = 0 To 4
                ColCurveFitConstants(PressureCol).ConstVal(I) = 0.0!
            Next I

            ColCurveFitConstants(PressureCol).NumConstants = .NumCurveFitConsts

            For I = 0 To .NumCurveFitConsts - 1
                ColCurveFitConstants(PressureCol).ConstVal(I) = .CurveFitConstant(I)
            Next I

            For I = 0 To 4
                ColCurveFitConstants(PowerCol).ConstVal(I) = 0.0!
            Next I

            ColCurveFitConstants(PowerCol).NumConstants = .NumEffCurveFitConsts

            For I = 0 To .NumEffCurveFitConsts - 1
                ColCurveFitConstants(PowerCol).ConstVal(I) = .EffCurveFitConstant(I)
            Next I

            ' Runs only after both the pressure and power constants are in place.
            DisplayConstants()

            mvarMaxGraphX = .MaxGraphX

            ' When no graph limit was stored but head constants exist, the X limit is derived from
            ' those constants and the minimum is reset to 0.
            If mvarMaxGraphX < 0 And .NumCurveFitConsts > 0 Then
                mvarMaxGraphX = GetMaxXAxisValue(ColCurveFitConstants(PressureCol).ConstVal, .NumCurveFitConsts, False)
                mvarMinGraphX = 0
            End If

            ' A limit of zero or less is passed on as -99999 instead of its own value.
            If mvarMaxGraphX > 0 Then
                SetAllMaxXTextTo(mvarMaxGraphX)
            Else
                SetAllMaxXTextTo(-99999)
            End If

            ' Calls the runout box's leave handler directly, so the runout value just loaded goes
            ' through the same processing as one the user types.
            TXT_RunoutFlowRate_Leave(TXT_RunoutFlowRate, New System.EventArgs())

            ' The graph is redrawn only once every field, grid cell and constant has been loaded.
            UpdateGraph(-1)

        End With

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Labels the grid for the current usage type: rows 1 and 2 of column 0 name the parameter and
    ''' units rows, data rows are numbered, and each data column present gets its header text in row
    ''' 0 and bottom alignment. Columns are located by data type, so a type the grid lacks is
    ''' skipped wherever Col &gt; 0 is tested.
    ''' </summary>
    Private Sub SetConstantGridHeaders()
        'Purpose: this procedure initializes the heading
        ' labels in the constants grid,
        ' depending on which parameter, and which
        ' type of parameter, is being fitted.

        Dim I As Integer
        Dim Col As Integer
        Dim ColDataTypeString As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        With GRD_Data

            .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom

            .TextMatrix(1, 0) = "Parameter"
            .TextMatrix(2, 0) = "Units"

            ' Data rows are numbered from 1, starting just after the header rows.
            For I = (FirstDataRowOffset + 1) To (.Rows - 1)
                .TextMatrix(I, 0) = CStr(I - 2)
            Next I

            .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom

            Select Case mvarFormUsageType

                Case formusageEnum.formusagePump

                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)
                    .TextMatrix(0, Col) = "Flow" & vbNewLine & JUNCTION.FlowParameterText(FlowType, 1)

                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)

                    .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                    .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom

                    .TextMatrix(0, Col) = "Head/Pressure" & vbNewLine & JUNCTION.PressureParameterText(PressureType, 0, 1, False)

                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)

                    .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                    .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom

                    ' The blank second line keeps this header two lines tall, matching the other
                    ' pump column headers.
                    .TextMatrix(0, Col) = "Efficiency/Power" & vbNewLine & " "

                ' In this group each column is labelled only if the grid has it, so a grid holding
                ' just one loss-factor type (K, Cv or Kv) gets only that header.
                Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageReliefValve

                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)

                    If Col > 0 Then
                        .TextMatrix(0, Col) = "Flow" & vbNewLine & JUNCTION.FlowParameterText(FlowType, 1) & vbNewLine
                    End If

                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)

                    If Col > 0 Then

                        .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom

                        .TextMatrix(0, Col) = "Pressure" & vbNewLine & JUNCTION.PressureParameterText(PressureType, 0, 1, False) & vbNewLine & "(" + GRD_Data.Cell(CellPropertySettings.flexcpText, 2, Col) + ")"

                        .TextMatrix(0, Col) = "Pressure" & vbNewLine & JUNCTION.PressureParameterText(PressureType, 0, 1, False)

                    End If

                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeKVariable)

                    If Col > 0 Then
                        .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom
                        .TextMatrix(0, Col) = "Loss Factor" & vbNewLine & "K"
                    End If

                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeCvVariable)

                    If Col > 0 Then
                        .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom
                        .TextMatrix(0, Col) = "Loss Factor" & vbNewLine & "Cv"
                    End If

                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeKvVariable)

                    If Col > 0 Then
                        .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom
                        .TextMatrix(0, Col) = "Loss Factor" & vbNewLine & "Kv"
                    End If

                Case formusageEnum.formusageFluidProperties

                    ' Property columns get a header only when the property is polynomial (and, for
                    ' fluids, also displayed). The independent X column has its row-2 unit text
                    ' copied to the temperature unit labels.
                    For Col = 1 To NumDataCols
                        If ColPropertyObjIndex(Col) >= 0 Then
                            If mvarFluidObj.PhysicalPropertyIsDisplayed(ColPropertyObjIndex(Col)) And mvarFluidObj.PhysicalPropertyIsPolynomial(ColPropertyObjIndex(Col)) = True Then
                                .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                                .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom
                                ColDataTypeString = GetColDataTypeStringForCol(Col, True)
                                .TextMatrix(0, Col) = ColDataTypeString
                            End If
                        ElseIf ColDependantType(Col) = colDependantTypeEnum.colIndependantX Then
                            ColDataTypeString = GetColDataTypeStringForCol(Col, True)
                            .TextMatrix(0, Col) = ColDataTypeString
                            LBL_MaxTempUnits.Text = CStr(GRD_Data.Cell(CellPropertySettings.flexcpText, 2, Col))
                            LBL_MinTempUnits.Text = CStr(GRD_Data.Cell(CellPropertySettings.flexcpText, 2, Col))
                            LBL_RefTempUnits.Text = CStr(GRD_Data.Cell(CellPropertySettings.flexcpText, 2, Col))
                        End If
                        ' Every fluid-property column is auto-sized, whether or not it was
                        ' labelled above.
                        .AutoSizeCol(Col, 25)
                    Next Col

                Case formusageEnum.formusagePipeProperties

                    ' Same pattern as the fluid case, except there is no displayed-property check,
                    ' no reference temperature label and no auto-sizing.
                    For Col = 1 To NumDataCols
                        If ColPropertyObjIndex(Col) >= 0 Then
                            If mvarMaterialObj.PhysicalPropertyIsPolynomial(ColPropertyObjIndex(Col)) = True Then
                                .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                                .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom
                                ColDataTypeString = GetColDataTypeStringForCol(Col, True)
                                .TextMatrix(0, Col) = ColDataTypeString
                            End If
                        ElseIf ColDependantType(Col) = colDependantTypeEnum.colIndependantX Then
                            ColDataTypeString = GetColDataTypeStringForCol(Col, True)
                            .TextMatrix(0, Col) = ColDataTypeString
                            LBL_MaxTempUnits.Text = CStr(GRD_Data.Cell(CellPropertySettings.flexcpText, 2, Col))
                            LBL_MinTempUnits.Text = CStr(GRD_Data.Cell(CellPropertySettings.flexcpText, 2, Col))
                        End If
                    Next Col

                Case formusageEnum.formusageInsulationProperties

                    For Col = 1 To NumDataCols
                        If ColPropertyObjIndex(Col) >= 0 Then
                            If mvarInsulationObj.PhysicalPropertyIsPolynomial(ColPropertyObjIndex(Col)) = True Then
                                .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                                .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom
                                ColDataTypeString = GetColDataTypeStringForCol(Col, True)
                                .TextMatrix(0, Col) = ColDataTypeString
                            End If
                        ElseIf ColDependantType(Col) = colDependantTypeEnum.colIndependantX Then
                            ColDataTypeString = GetColDataTypeStringForCol(Col, True)
                            .TextMatrix(0, Col) = ColDataTypeString
                            LBL_MaxTempUnits.Text = CStr(GRD_Data.Cell(CellPropertySettings.flexcpText, 2, Col))
                            LBL_MinTempUnits.Text = CStr(GRD_Data.Cell(CellPropertySettings.flexcpText, 2, Col))
                        End If
                    Next Col

                ' Special valves need no header changes here.
                Case formusageEnum.formusageSpecialValve

                Case formusageEnum.formusageHexHeatRate
                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)

                    If Col > 0 Then
                        .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom
                        .TextMatrix(0, Col) = "Flow" & vbNewLine & JUNCTION.FlowParameterText(FlowType, 1) & vbNewLine
                    End If

                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeHeatRate)

                    If Col > 0 Then
                        .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom
                        ' The heat-rate header stacks the two strings from
                        ' GetColDataTypeStringForCol, with False on the first line and True on the
                        ' second.
                        ColDataTypeString = GetColDataTypeStringForCol(Col, False)
                        ColDataTypeString = ColDataTypeString & vbNewLine & GetColDataTypeStringForCol(Col, True)
                        .TextMatrix(0, Col) = ColDataTypeString
                    End If

                Case formusageEnum.formusageSolidProperties
                    'do not need to do anything

                Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                    ' Both shear columns use the same two-line header pattern as the heat-rate
                    ' column.
                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeShearRate)

                    If Col > 0 Then
                        .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom
                        ColDataTypeString = GetColDataTypeStringForCol(Col, False)
                        ColDataTypeString = ColDataTypeString & vbNewLine & GetColDataTypeStringForCol(Col, True)
                        .TextMatrix(0, Col) = ColDataTypeString
                    End If

                    Col = GetGridColForDataType(colDataTypeEnum.colDataTypeShearStress)

                    If Col > 0 Then
                        .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(Col) = AlignmentSettings.flexAlignRightBottom
                        ColDataTypeString = GetColDataTypeStringForCol(Col, False)
                        ColDataTypeString = ColDataTypeString & vbNewLine & GetColDataTypeStringForCol(Col, True)
                        .TextMatrix(0, Col) = ColDataTypeString
                    End If

                Case Else

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Sets row heights, column widths and alignment for the current usage type, then sets the grid
    ''' width to the total column width plus a margin. The grid is hidden during these changes
    ''' unless SuppressVisibleChange is True, and it is shown again at the end.
    ''' </summary>
    Private Sub SizeGrid(Optional ByRef SuppressVisibleChange As Boolean = False, Optional ByVal ResetColumns As Boolean = True)
        'add resetcolumns option to determine whether or not the columns
        'should be reset -- ie avoid resetting if it is not necessary

        Dim Margin As Single
        Dim I As Integer
        Dim J As Integer
        Dim SaveGridWidth As Single
        Dim MyGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim TotalColWidth As Single

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' This margin is added to the summed column widths when the final grid width is set.
        Margin = 21

        MyGrid = GRD_Data

        With MyGrid

            If SuppressVisibleChange = False Then
                .Visible = False
            End If

            ' The width before any changes is the upper limit for the width set at the end.
            SaveGridWidth = .Width

            If ResetColumns = True Then
                ' Shrinking to 2 columns first drops every data column past column 1, so the grid
                ' then regrows to NumDataCols + 1 with new columns rather than keeping the old
                ' ones.
                .Cols = 2
                .Cols = NumDataCols + 1
            End If

            .Sort = SortSettings.flexSortNone
            .AllowSorting = False

            ' Row 0 is taller than the data rows so it can hold the multi-line headers that
            ' SetConstantGridHeaders writes.
            .RowHeight(0) = 30
            For J = 1 To .Rows - 1
                .RowHeight(J) = 17
            Next J

            .ColWidth(0) = 60    'Col 0

            TotalColWidth = .ColWidth(0)

            .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom

            For I = 1 To .Cols - 1

                Select Case mvarFormUsageType

                    Case formusageEnum.formusagePump

                        ' For pumps the power column is widest, NPSH is narrowest, and head and
                        ' flow share a middle width.
                        If I = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower) Then
                            .ColWidth(I) = 100    'Power
                        ElseIf I = GetGridColForDataType(colDataTypeEnum.colDataTypeNPSH) Then
                            .ColWidth(I) = 80    'NPSH
                        Else
                            .ColWidth(I) = 85    'Head,Flow
                        End If

                    Case formusageEnum.formusageReliefValve
                        .ColWidth(I) = 85    'Diff Hyd Pres, Flow (note that this RV stub is for the initial version only)

                    Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageSpecialValve, formusageEnum.formusageHexHeatRate
                        .ColWidth(I) = 95    'Press/Loss

                    Case formusageEnum.formusageFluidProperties

                        'change to 110 from 120
                        If I = GetGridColForDataType(colDataTypeEnum.colDataTypeThermalConductivity) Or I = GetGridColForDataType(colDataTypeEnum.colDataTypeVaporPressure) Then    'Thermal Conductivity
                            .ColWidth(I) = 110
                        Else
                            .ColWidth(I) = 80
                        End If

                    ' Solid-property columns keep their current widths, but those widths are still
                    ' added to the total below.
                    Case formusageEnum.formusageSolidProperties
                        'do not need a case
                        'do not need to resize the grid

                    Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                        .ColWidth(I) = 85

                    Case Else
                        .ColWidth(I) = 110    'was 75

                End Select

                TotalColWidth = TotalColWidth + .ColWidth(I)

                .FixedAlignment(I) = AlignmentSettings.flexAlignCenterBottom
                .ColAlignment(I) = AlignmentSettings.flexAlignRightBottom

                ' Rows 1 and 2 hold the parameter and units labels, which are left-aligned while
                ' the data cells below stay right-aligned.
                .Cell(CellPropertySettings.flexcpAlignment, 1, I) = AlignmentSettings.flexAlignLeftCenter
                .Cell(CellPropertySettings.flexcpAlignment, 2, I) = AlignmentSettings.flexAlignLeftCenter

            Next I

            ' The grid shrinks to fit its columns but never grows past its earlier width. A pump
            ' grid with flow, head and power columns totals 60+85+85+100 = 330, plus 21 = 351; if
            ' the saved width was 300, the grid stays at 300.
            .Width = TotalColWidth + Margin
            If .Width > SaveGridWidth Then
                .Width = SaveGridWidth
            End If

            If SuppressVisibleChange = False Then
                .Visible = True
            End If

        End With

    End Sub

End Class
