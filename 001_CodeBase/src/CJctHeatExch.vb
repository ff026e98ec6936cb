Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Class CJctHeatExch


#Region " IDZBJunction Interface"


    ''' <summary>
    ''' Adds the heat exchanger rows in a fixed order: Loss Model, then Thermal Data when heat
    ''' transfer is modeled, then Optional, then either Sizing or Cost.
    ''' </summary>
    Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon)
        'Display the loss variables for a node
        Dim Row As Integer
        Dim RowEnabled As Boolean
        Dim CTitle As String
        Dim tempCommaStr As String
        Dim SectionEnabled As Boolean
        Dim DefaultValue As String
        Dim TempDecSym As String

        ' The error trap is only set in EXE mode, where a failing row is skipped and the remaining
        ' rows are still added. In other modes, errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        'Get the default decimal point symbol
        TempDecSym = GlobalMod.DecimalSymbol
        ' The list separator must differ from the decimal symbol so that joined constants stay
        ' readable. With a decimal point the constants are joined by commas; with a decimal comma
        ' they are joined by the colon-type separator instead.
        If TempDecSym <> GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
            tempCommaStr = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
        Else
            tempCommaStr = GetSepTypeCharacter(sepTypeEnum.septypeColon)
        End If
        DefaultValue = "Unspecified"

        With GEGrid
            'Revise some text on the Grid
            For Row = 0 To .Rows - 1
                ' Column 3 holds the row titles. The grid keeps a single elevation for this
                ' element, so the inlet row is retitled and the outlet row is removed.
                If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, Row, 3) = "Inlet Elevation" Then
                    .TextMatrix(Row, 3) = "Elevation"
                ElseIf .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, Row, 3) = "Outlet Elevation" Then
                    .RemoveItem(Row)
                End If
            Next Row
        End With

        'Loss model heading
        SectionEnabled = CommonControls.AddGEGridSection(GEGrid, "Loss Model", 0, 0)

        Select Case LossType

            Case 1
                'Constant loss coefficient
                If mvarUserLossValue >= 0.0# Then
                    ' A negative user K adds no row at all under the loss model heading.
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Constant Loss Type", "K = " & CommonStrings.ToSTR(mvarUserLossValue), 0, 102, "")
                End If

            Case 2, 3
                'Variable and Schedule loss types
                CTitle = GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, False)
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Variable Loss Type", CTitle, 0, 102, "")
                ' Curve fit types 1 and -2 both store constants. A count of zero shows
                ' Unspecified.
                If CurveFitType = 1 Or CurveFitType = -2 Then
                    'Constant curve fit
                    If NumCurveFitConsts = 0 Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Constants", DefaultValue, 0, 105, "")
                    Else
                        ' Seeding the string with the first constant lets the loop add a separator
                        ' before each later constant. For example, 1.2, 0.5 and 3 with a comma
                        ' separator give "1.2,0.5,3".
                        CTitle = CommonStrings.ToSTR(CurveFitConstant(0))
                        For Row = 1 To NumCurveFitConsts - 1
                            CTitle = CTitle & tempCommaStr & CommonStrings.ToSTR(CurveFitConstant(Row))
                        Next Row
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Constants", CTitle, 0, 105, "")
                    End If

                ElseIf CurveFitType = 2 Then
                    'User curve fit
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Values", "X-Y Interpolated", 0, 105, "")
                End If


                ' A reference density only applies to variable and schedule losses. Any type other
                ' than these two adds no row.
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        'No density correction needed in calculations
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Reference Density", "No Correction", 0, 132, "")
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Reference Density", "Water @STP", 0, 132, "")
                    Case refdensityEnum.UserSpecified
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Reference Density", "User Specified (" & _
                                           RefDensityUserValue.ToString & " " & _
                                           RefDensityUserUnits & ")", 0, 132, "")
                End Select


            Case 4
                'Piping data
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Loss Model", "Tube Configuration", 0, 102, "")

        End Select

        'Loss Multipliers for velocity change
        If mvarLossMultipliers.NumDataPoints > 0 Then
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Loss Multipliers", "Losses Change with Diameter", 0, 117, "")
        End If

        'Decide which is the base area for changes in output data
        Select Case mvarBaseAreaType
            ' Types 2 and 3 show a user value with its units, type 3 as a diameter. Types 0, 1, 4
            ' and 5 refer to the connected pipes. Any other type adds no row.
            Case 2
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Base Area", CommonStrings.ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, 0, 115, "")

            Case 3
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Base Diameter", CommonStrings.ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, 0, 115, "")

            Case 0
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Base Area", "Upstream Pipe Area", 0, 115, "")

            Case 1
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Base Area", "Downstream Pipe Area", 0, 115, "")

            Case 4
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Base Area", "Upstream Pipe Area Reduced", 0, 115, "")

            Case 5
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Base Area", "Downstream Pipe Area Reduced", 0, 115, "")

        End Select


        ' Tube rows only apply to the tube configuration loss model. Material and friction data
        ' set always get a row, falling back to Unspecified. Size and type rows are omitted when
        ' empty.
        If LossType = 4 Then
            'Add the piping data
            If Not CommonStrings.EmptyString(TubeMaterial) Then
                'Show the material
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Tube Material", TubeMaterial, 0, 119, "")
            Else
                'Tube material not specified
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Tube Material", DefaultValue, 0, 119, "")
            End If
            If Not CommonStrings.EmptyString(TubeSize) Then
                'Show the subtype
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Tube Nominal Size", TubeSize, 0, 119, "")
            End If
            If Not CommonStrings.EmptyString(TubeType) Then
                'Show the type
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Tube Material Type", TubeType, 0, 119, "")
            End If
            If CommonStrings.EmptyString(RoughnessDB) Then
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Friction Data Set", DefaultValue, 0, 120, "")
            Else
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Friction Data Set", RoughnessDB, 0, 120, "")
            End If

            ' Types 0 and 10 are absolute roughness with units, 1 is relative roughness, 3 is a
            ' Hazen-Williams C, and 4 is a friction factor. Types 2, 5 and 6 take their text from
            ' GetRoughText. Unlisted types add no row.
            Select Case RoughnessType
                Case 0, 10
                    If CommonStrings.UnitsExist(RoughnessUnits) Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Roughness", CommonStrings.ToSTR(Roughness) & " " & RoughnessUnits, 0, 120, "")
                    Else
                        'No roughness
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Roughness", DefaultValue, 0, 120, "")
                    End If
                Case 1
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Roughness (e/D)", CommonStrings.ToSTR(Roughness) & " (Relative)", 0, 120, "")
                Case 2
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Roughness", GetRoughText(RoughnessType), 0, 120, "")
                Case 3
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "C Hazen Williams", CommonStrings.ToSTR(Roughness), 0, 120, "")
                Case 4
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Friction Factor", CommonStrings.ToSTR(Roughness), 0, 120, "")
                Case 7
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Roughness", "Frictionless", 0, 120, "")
                Case 5, 6
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Roughness", GetRoughText(RoughnessType), 0, 120, "")
            End Select

            'Add in the scaling factor data
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Scaling Factor", CommonStrings.ToSTR(ScaleFactor) & "%", 0, 121, "")
            ' The scaling factor above is shown with a percent sign, for example 90 becomes "90%".
            ' The tube counts and the blocked tube percentage are shown as bare numbers.
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Total Number of Tubes", CommonStrings.ToSTR(TotalNumTubes), 0, 122, "")
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Number of Tube Passes", CommonStrings.ToSTR(NumPasses), 0, 123, "")
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Percent Blocked Tubes", CommonStrings.ToSTR(PctBlockedTubes), 0, 124, "")

            If CommonStrings.UnitsExist(TubeLengthUnits) Then
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Tube Length", CommonStrings.ToSTR(TubeLengthPerPass) & " " & TubeLengthUnits, 0, 125, "")
            Else
                'No tube length
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Tube Length", DefaultValue, 0, 125, "")
            End If
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Tube Fittings & Losses", CommonStrings.ToSTR(AdditionalLossFactor), 0, 126, "")
        End If

        If IsHeatTransferModeled() Then
            'Thermal data
            SectionEnabled = CommonControls.AddGEGridSection(GEGrid, "Thermal Data", 0, 0)

            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Heat Exchanger Type", JUNCTION.HeatExchTypeText(HexType), 0, 106, "")

            Select Case HexType
                Case 0
                    ' Throughout this method, an empty units string is the test for "not entered".
                    ' A value of zero with units still displays, for example "0 kW", while a
                    ' missing unit shows Unspecified.
                    If CommonStrings.UnitsExist(HeatRateUnits) Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Heat Rate", CommonStrings.ToSTR(HeatRate) & " " & Trim(HeatRateUnits), 0, 107, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Heat Rate", DefaultValue, 0, 107, "")
                    End If
                Case 7, 8
                    If CommonStrings.UnitsExist(HeatRateUnits) Then
                        ' Discharge temperature types reuse the HeatRate value and HeatRateUnits
                        ' fields. Only the row title tells the user what the number means.
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Discharge Temperature", CommonStrings.ToSTR(HeatRate) & " " & Trim(HeatRateUnits), 0, 108, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Discharge Temperature", DefaultValue, 0, 108, "")
                    End If
                Case 10
                    If CommonStrings.UnitsExist(HeatRateUnits) Then
                        ' The temperature rise is also stored in HeatRate and HeatRateUnits.
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Temperature Rise", CommonStrings.ToSTR(HeatRate) & " " & Trim(HeatRateUnits), 0, 127, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Temperature Rise", DefaultValue, 0, 127, "")
                    End If
                Case 11
                    If CommonStrings.UnitsExist(HeatRateUnits) Then
                        ' The enthalpy rise is also stored in HeatRate and HeatRateUnits.
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Enthalpy Rise", CommonStrings.ToSTR(HeatRate) & " " & Trim(HeatRateUnits), 0, 128, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Enthalpy Rise", DefaultValue, 0, 128, "")
                    End If
                Case 12
                    'Heat rate variable
                    'If the heat transfer or pressure type column is incomplete, display the
                    'default value
                    If CommonStrings.UnitsExist(HeatRateCurveUnits) Then
                        ' This row only reports that variable heat rate data exists; the curve
                        ' values themselves are not listed.
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Heat Rate Variable", "Apply New Heat Rate Data", 0, 129, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Heat Rate Variable", DefaultValue, 0, 129, "")
                    End If

                ' These types need secondary fluid data. Each item falls back to Unspecified on
                ' its own, so a partly entered set still shows every row.
                Case 1, 2, 3, 4, 5, 6, 9
                    'Heat transfer data
                    'If a particular piece of heat transfer data was entered (or all of it) display it
                    If CommonStrings.UnitsExist(SecondAreaUnits) Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Heat Transfer Area", CommonStrings.ToSTR(SecondArea) & " " & Trim(SecondAreaUnits), 0, 112, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Heat Transfer Area", DefaultValue, 0, 112, "")
                    End If

                    If CommonStrings.UnitsExist(SecondConvCoefficientUnits) Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Overall Heat Transfer Coef.", CommonStrings.ToSTR(SecondConvCoefficient) & " " & Trim(SecondConvCoefficientUnits), 0, 113, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Overall Heat Transfer Coef.", DefaultValue, 0, 113, "")
                    End If

                    If CommonStrings.UnitsExist(SecondFlowRateUnits) Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Secondary Fluid Flow Rate", CommonStrings.ToSTR(SecondFlowRate) & " " & Trim(SecondFlowRateUnits), 0, 109, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Secondary Fluid Flow Rate", DefaultValue, 0, 109, "")
                    End If

                    If CommonStrings.UnitsExist(SecondSpecificHeatUnits) Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Secondary Fluid Specific Heat", CommonStrings.ToSTR(SecondSpecificHeat) & " " & Trim(SecondSpecificHeatUnits), 0, 110, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Secondary Fluid Specific Heat", DefaultValue, 0, 110, "")
                    End If

                    If CommonStrings.UnitsExist(SecondInletTempUnits) Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Secondary Fluid Inlet Temp.", CommonStrings.ToSTR(SecondInletTemp) & " " & Trim(SecondInletTempUnits), 0, 111, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Secondary Fluid Inlet Temp.", DefaultValue, 0, 111, "")
                    End If

            End Select
        End If
        'Standard Optional data
        SectionEnabled = CommonControls.AddGEGridSection(GEGrid, "Optional", 0, 0)
        ' The common junction rows must be added right after the Optional heading so they appear
        ' in that section, ahead of the special condition.
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        ' Special condition values other than 0 and 2 add no row.
        Select Case Parent.SpecialCondition
            Case 0
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Special Condition", "None", 0, 101, "")
            Case 2
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Special Condition", "No Heat Transfer", 0, 101, "")
        End Select

        ' This uses the same test as the Thermal Data section, so the design factor only appears
        ' when thermal data is shown.
        If IsHeatTransferModeled() Then
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Design Factor Heat Transfer", CommonStrings.ToSTR(DesignFactorHeatTransfer), 0, 114, "")
        End If

        'Sizing
        If IsAutomatedSizingUsedAny() Then
            SectionEnabled = CommonControls.AddGEGridSection(GEGrid, "Sizing", 0, 0)

            ' Flag 5 means automated sizing, 3 means cost used in sizing, and 2 means cost report
            ' only. Any other flag shows None.
            Select Case mvarOptimizeFlag
                Case 5
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Automated Size", 0, 116, "")
                Case 2, 3
                    If mvarOptimizeFlag = 3 Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", 0, 116, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", 0, 116, "")
                    End If
                Case Else
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "None", 0, 116, "")
            End Select

        ElseIf Optimization.ShowFullCostInfo Then
            'Cost reporting used if any element during any run has cost reporting
            SectionEnabled = CommonControls.AddGEGridSection(GEGrid, "Cost", 0, 0)

            'Cost used
            Select Case mvarOptimizeFlag
                ' Only flag 2 counts as Included here, so flag 3 shows Not Included in the Cost
                ' section.
                Case 2
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Cost Report", "Included", 0, 116, "")
                Case Else
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, 116, "")
            End Select

        End If

    End Function

#End Region

End Class
