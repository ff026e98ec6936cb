' Builds the summary rows for a heat exchanger junction in a C1 FlexGrid. It first tidies the
' elevation rows already in the grid, then appends header sections in a fixed order: loss model,
' tube bank data, thermal data, transient data, optional common junction data and cost. Each row
' pairs a field label with display text built from the object's stored values and unit codes, and
' is passed to AddCheckBoxGridRow with a fixed group number in GridHead. A section or row appears
' only when its mode, flag or units call for it. A shared placeholder string stands in for values
' whose units are missing.
Option Strict Off
Option Explicit On

Imports Arrow.GlobalDeclarations
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Arrow

Partial Friend Class HeatExchanger

#Region "GridFill Functions"
    ''' <summary>
    ''' Parent is used in the Optional section to add its own common rows and to supply the special
    ''' condition. A Nothing Parent therefore raises an error there, unless EXE_Mode has turned on
    ''' Resume Next.
    ''' </summary>
    Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CodeBase.CJctCommon)
        ' In EXE_Mode any run-time error is passed over and execution continues at the next
        ' statement, so a failing row is skipped and the rest of the grid still fills. Outside
        ' EXE_Mode the first error goes up to the caller.
        If EXE_Mode = True Then On Error Resume Next

        ' Column index passed with each row; every row added in this method sets it to 0.
        Dim GridCol As Integer

        Dim NewValue As String, GridRow As Integer
        ' SpecifiedStr is shared by every placeholder row below. After each use it is reassigned
        ' from GridValue, so each later placeholder row shows whatever GridValue held after the
        ' previous placeholder call.
        Dim SpecifiedStr As String

        ' Display text for the current row. Several branches copy it back after AddCheckBoxGridRow
        ' into NewValue, SpecifiedStr or a tube property, so those variables keep whatever it
        ' holds after the call.
        Dim GridValue As Object
        Dim GridField As String
        Dim GridStr As Boolean

        Dim GridHead As Integer

        Dim IDataPoint As Integer
        Dim CommaOrColon As String

        ' Separator for the curve-fit constant list. It is the comma-type separator unless that
        ' equals the current decimal symbol, and then the colon-type one, so a decimal comma
        ' inside a constant is not mistaken for the gap between constants.
        If DecimalSymbol <> GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then

            CommaOrColon = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
        Else
            CommaOrColon = GetSepTypeCharacter(sepTypeEnum.septypeColon)
        End If

        SpecifiedStr = "Unspecified" 'Set the default value in case there is a problem reading the data.

        With GEGrid

            'Delete the elevation inlet/outlet rows. Internally it is handled as before.
            For GridRow = .Rows - 1 To 0 Step -1
                ' Walks from the last row up to row 0 because RemoveItem shifts every later row up
                ' by one; a forward loop would skip the row after each removed one. The inlet row
                ' is relabelled in place and the outlet row dropped, leaving a single Elevation
                ' row.
                If (.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, GridRow, 3) = "Inlet Elevation") Then
                    .TextMatrix(GridRow, 3) = "Elevation"
                ElseIf .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, GridRow, 3) = "Outlet Elevation" Then
                    .RemoveItem(GridRow)
                End If
            Next GridRow

            'Now add other stuff

            GridHead = AddCheckBoxGridHeaderSection(GEGrid, "Loss Model", 0, 0, False) 'Start the new section.

            ' The loss model drives the first section. Constant, Variable/Head and Tube each add
            ' their own rows, and any other LossType adds nothing here.
            Select Case LossType
                Case lossTypeEnum.Constant
                    ' A negative user loss value marks an unset K and adds no row. Zero or any
                    ' positive value is shown as "K = " followed by its ToSTR text.
                    If mvarUserLossValue < 0 Then
                        'Do not show user value since it is not specified.
                    Else
                        GridField = "Constant Loss Type" : GridValue = "K = " & ToSTR(mvarUserLossValue) : GridCol = 0 : GridHead = 102
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    End If

                Case lossTypeEnum.Variable, lossTypeEnum.Head
                    ' GEGridCommonString builds the variable-loss description from the loss,
                    ' pressure and flow types and their units; the result becomes this row's
                    ' value.
                    NewValue = GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, False)

                    'put new value in grid
                    GridField = "Variable Loss Type" : GridValue = NewValue : GridCol = 0 : GridHead = 102
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    ' NewValue takes the row value back here. In the Quadratic/ASME branch with
                    ' constants, it is then overwritten by the joined constant list.
                    NewValue = GridValue

                    ' Only the Quadratic and ASME fits list constants, and XY interpolated shows a
                    ' fixed label. Any other curve fit type adds neither a Constants nor a Values
                    ' row.
                    If CurveFitType = curvefittypeenum.Quadratic Or CurveFitType = eCurveFitType.ASME Then
                        ' With no constants the shared placeholder is shown rather than an empty
                        ' list.
                        If NumCurveFitConsts = 0 Then
                            GridField = "Constants" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 105
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        Else
                            ' Joins CurveFitConstant(0) through CurveFitConstant(NumCurveFitConsts
                            ' - 1) with CommaOrColon and no trailing separator. For three
                            ' constants the loop runs for IDataPoint 1 and 2, giving C0,
                            ' separator, C1, separator, C2.
                            NewValue = ToSTR(CurveFitConstant(0))
                            For IDataPoint = 1 To NumCurveFitConsts - 1
                                NewValue = NewValue & CommaOrColon & ToSTR(CurveFitConstant(IDataPoint))
                            Next IDataPoint

                            'put new data in grid
                            GridField = "Constants" : GridValue = NewValue : GridCol = 0 : GridHead = 105
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            NewValue = GridValue
                        End If
                    ElseIf CurveFitType = curvefittypeenum.XYInterpolated Then
                        'put new data in grid
                        GridField = "Values" : GridValue = "X-Y Interpolated" : GridCol = 0 : GridHead = 105
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    End If


                    ' Only the three listed reference density types add rows. Any other value leaves
                    ' the reference density out.
                    Select Case RefDensityType
                        Case refdensityEnum.NoCorrection 'No reference density. Just fill with field.
                            GridField = "Reference Density" : GridValue = "No Correction" : GridCol = 0 : GridHead = 132
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")

                        Case refdensityEnum.WaterAtSTP
                            GridField = "Reference Density" : GridValue = "Water @STP" : GridCol = 0 : GridHead = 132
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")

                        Case refdensityEnum.UserSpecified
                            ' Shown as "User Specified (value unit)". The value uses ToString
                            ' rather than ToSTR, and the unit text is the mass-density display
                            ' unit for RefDensityUserUnits.
                            GridField = "Reference Density" : GridValue = "User Specified (" & RefDensityUserValue.ToString & " " & GetCustomDisplayUnit(unittypesenum.massdensity_Renamed, RefDensityUserUnits) & ")" : GridCol = 0 : GridHead = 132
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    End Select

                ' The tube model shows only a fixed label here; its details are added further
                ' down, in the Tube block.
                Case lossTypeEnum.Tube  'Tube bank
                    GridField = "Loss Model" : GridValue = "Tube Configuration" : GridCol = 0 : GridHead = 102
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")

            End Select

            ' A fixed label that only signals that at least one loss multiplier data point exists;
            ' the multipliers themselves are not listed.
            If (mvarLossMultipliers.NumDataPoints > 0) Then
                GridField = "Loss Multipliers" : GridValue = "Losses Change with Diameter" : GridCol = 0 : GridHead = 117
                GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
            End If

            ' Base area codes 0 to 5 each give one row under group 115, and any other code adds no
            ' base area row. Codes 2 and 3 share mvarBaseAreaValue and mvarBaseAreaUnits, which
            ' are rendered as an area for 2 and as a length, labelled Base Diameter, for 3.
            Select Case mvarBaseAreaType
                Case 0
                    GridField = "Base Area" : GridValue = "Upstream Pipe Area"

                    GridCol = 0 : GridHead = 115
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                Case 1
                    GridField = "Base Area" : GridValue = "Downstream Pipe Area"

                    GridCol = 0 : GridHead = 115
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                Case 2
                    GridField = "Base Area" : GridValue = ToSTR(mvarBaseAreaValue) & " " & GetCustomDisplayUnit(unittypesenum.area_Renamed, mvarBaseAreaUnits)
                    GridCol = 0 : GridHead = 115
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                Case 3
                    GridField = "Base Diameter" : GridValue = ToSTR(mvarBaseAreaValue) & " " & GetCustomDisplayUnit(unittypesenum.Length_Renamed, mvarBaseAreaUnits)
                    GridCol = 0 : GridHead = 115
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                Case 4
                    GridField = "Base Area" : GridValue = "Upstream Pipe Area Reduced"

                    GridCol = 0 : GridHead = 115
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                Case 5
                    GridField = "Base Area" : GridValue = "Downstream Pipe Area Reduced"

                    GridCol = 0 : GridHead = 115
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")

            End Select

            ' Tube bank details appear only for the Tube loss model. An empty material shows the
            ' placeholder, but an empty nominal size or material type simply omits that row.
            If LossType = lossTypeEnum.Tube Then
                If Not EmptyString(TubeMaterial) Then
                    GridField = "Tube Material" : GridValue = TubeMaterial : GridCol = 0 : GridHead = 119
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    ' Writes the row value back into TubeMaterial, so the property takes whatever
                    ' GridValue holds after the call; size, type and data set do the same below.
                    TubeMaterial = GridValue
                Else
                    GridField = "Tube Material" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 119
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    SpecifiedStr = GridValue
                End If
                If Not EmptyString(TubeSize) Then
                    GridField = "Tube Nominal Size" : GridValue = TubeSize : GridCol = 0 : GridHead = 119
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    TubeSize = GridValue
                End If
                If Not EmptyString(TubeType) Then
                    GridField = "Tube Material Type" : GridValue = TubeType : GridCol = 0 : GridHead = 119
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    TubeType = GridValue
                End If

                ' The friction data set and every roughness variant below share group 120. An
                ' empty data set name shows the placeholder.
                If EmptyString(RoughnessDB) Then
                    GridField = "Friction Data Set" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 120
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    SpecifiedStr = GridValue
                Else
                    GridField = "Friction Data Set" : GridValue = RoughnessDB : GridCol = 0 : GridHead = 120
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    RoughnessDB = GridValue
                End If

                ' RoughnessType decides how Roughness is shown: absolute with small linear units
                ' (0), a ratio e/D (1), a text from GetRoughText (2, 5, 6), a Hazen-Williams C
                ' (3), a bare friction factor (4), frictionless (7), or a value with force-density
                ' units (10). VB Select Case does not fall through, so codes 8 and 9 add no
                ' roughness row.
                Select Case RoughnessType
                    Case 0 'Absolute Roughness
                        ' When UnitsExist rejects RoughnessUnits, the placeholder replaces both
                        ' the number and the unit.
                        If UnitsExist(RoughnessUnits) Then
                            GridField = "Roughness" : GridValue = ToSTR(Roughness) & " " & GetCustomDisplayUnit(unittypesenum.linearunitsmall_Renamed, RoughnessUnits) : GridCol = 0 : GridHead = 120
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                        Else
                            GridField = "Roughness" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 120
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        End If

                    Case 1 'Relative Roughness
                        GridField = "Roughness (e/D)" : GridValue = ToSTR(Roughness) & " (Relative)" : GridCol = 0 : GridHead = 120
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    Case 2
                        GridField = "Roughness" : GridValue = GetRoughText(RoughnessType) : GridCol = 0 : GridHead = 120
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    Case 3 'Hazen-Williams
                        GridField = "C Hazen Williams" : GridValue = ToSTR(Roughness) : GridCol = 0 : GridHead = 120
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    Case 4 'Friction factor by itself
                        GridField = "Friction Factor" : GridValue = ToSTR(Roughness) : GridCol = 0 : GridHead = 120
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    Case 5, 6
                        GridField = "Roughness" : GridValue = GetRoughText(RoughnessType) : GridCol = 0 : GridHead = 120
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    Case 7 'Smooth
                        GridField = "Roughness" : GridValue = "Frictionless" : GridCol = 0 : GridHead = 120
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    Case 8

                    Case 9

                    Case 10

                        ' Code 10 reads RoughnessUnits as a force-density unit; with no valid
                        ' units it falls back to the placeholder like code 0.
                        If UnitsExist(RoughnessUnits) Then
                            GridField = "Roughness" : GridValue = ToSTR(Roughness) & " " & GetCustomDisplayUnit(unittypesenum.forcedensity_Renamed, RoughnessUnits) : GridCol = 0 : GridHead = 120
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                        Else
                            GridField = "Roughness" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 120
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        End If
                End Select

                ' These four rows are always added for a tube bank. The scaling factor gets a
                ' literal % after its ToSTR text, so a ScaleFactor of 90 is shown as its text plus
                ' "%", while the blocked-tube percentage gets no sign.
                GridField = "Scaling Factor" : GridValue = ToSTR(ScaleFactor) & "%" : GridCol = 0 : GridHead = 121
                GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                GridField = "Total Number of Tubes" : GridValue = ToSTR(TotalNumTubes) : GridCol = 0 : GridHead = 122
                GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                GridField = "Number of Tube Passes" : GridValue = ToSTR(NumPasses) : GridCol = 0 : GridHead = 123
                GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                GridField = "Percent Blocked Tubes" : GridValue = ToSTR(PctBlockedTubes) : GridCol = 0 : GridHead = 124
                GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")

                ' Tube length per pass is shown with its length unit, or the placeholder when
                ' TubeLengthUnits is not valid.
                If UnitsExist(TubeLengthUnits) Then
                    GridField = "Tube Length" : GridValue = ToSTR(TubeLengthPerPass) & " " & GetCustomDisplayUnit(unittypesenum.Length_Renamed, TubeLengthUnits) : GridCol = 0 : GridHead = 125
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                Else
                    GridField = "Tube Length" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 125
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    SpecifiedStr = GridValue
                End If

                ' The additional loss factor is shown as a bare number with no unit.
                GridField = "Tube Fittings & Losses" : GridValue = ToSTR(AdditionalLossFactor) : GridCol = 0 : GridHead = 126
                GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
            End If

            ' Both the Thermal Data section and the design factor row in the Optional section
            ' depend on IsHeatTransferModeled.
            If IsHeatTransferModeled() = True Then
                'Start a new section 
                GridHead = AddCheckBoxGridHeaderSection(GEGrid, "Thermal Data", 0, 0, False) 'Start a new section.

                ' The exchanger type row always opens the section; HexType then chooses which
                ' value rows follow.
                GridField = "Heat Exchanger Type" : GridValue = HeatExchTypeText(HexType) : GridCol = 0 : GridHead = 106
                GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")

                ' HeatRate and HeatRateUnits hold different quantities depending on HexType: a
                ' heat rate, a discharge temperature, a temperature rise or an enthalpy rise. The
                ' same unit code is rendered under the matching unit type, and each unit text is
                ' trimmed so padding adds no extra space after the single separator.
                Select Case HexType

                    Case heatExchTypeEnum.HeatRate   'To Give a specified heat rate
                        If UnitsExist(HeatRateUnits) Then
                            GridField = "Heat Rate" : GridValue = ToSTR(HeatRate) & " " & GetCustomDisplayUnit(unittypesenum.heatRate_Renamed, HeatRateUnits).Trim : GridCol = 0 : GridHead = 107
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                        Else
                            GridField = "Heat Rate" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 107
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        End If

                    ' Both discharge temperature variants share one row format and group 108.
                    Case heatExchTypeEnum.dischargesatisfytemp, heatExchTypeEnum.dischargesatisfytemp_incdown  'To give a specified discharge temperature
                        If UnitsExist(HeatRateUnits) Then
                            GridField = "Discharge Temperature" : GridValue = ToSTR(HeatRate) & " " & GetCustomDisplayUnit(unittypesenum.heatTransFluidTemperature_Renamed, HeatRateUnits).Trim : GridCol = 0 : GridHead = 108
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                        Else
                            GridField = "Discharge Temperature" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 108
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        End If

                    Case heatExchTypeEnum.Tempchange 'Give temperature rise
                        If UnitsExist(HeatRateUnits) Then
                            GridField = "Temperature Rise" : GridValue = ToSTR(HeatRate) & " " & GetCustomDisplayUnit(unittypesenum.heatTransFluidTemperature_Renamed, HeatRateUnits).Trim : GridCol = 0 : GridHead = 127
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                        Else
                            GridField = "Temperature Rise" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 127
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        End If
                    Case heatExchTypeEnum.enthalpychange 'Give enthalpy rise
                        If UnitsExist(HeatRateUnits) Then
                            GridField = "Enthalpy Rise" : GridValue = ToSTR(HeatRate) & " " & GetCustomDisplayUnit(unittypesenum.massheatcapacity_Renamed, HeatRateUnits).Trim : GridCol = 0 : GridHead = 128
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                        Else
                            GridField = "Enthalpy Rise" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 128
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        End If


                    ' Variable heat rate shows only a fixed prompt when its curve units exist; the
                    ' curve data itself is not listed in the grid.
                    Case heatExchTypeEnum.variablevsflowrate
                        If UnitsExist(HeatRateCurveUnits) Then
                            GridField = "Heat Rate Variable" : GridValue = "Apply New Heat Rate Data" : GridCol = 0 : GridHead = 129
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                        Else
                            GridField = "Heat Rate Variable" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 129
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        End If

                    ' Select Case takes the first matching Case, so a HexType equal to one of the
                    ' named members above never reaches this range, even if its value lies in 1 to
                    ' 6 or 9. The five rows give the area, the overall coefficient and the
                    ' secondary fluid data, and each falls back to the placeholder when its units
                    ' are missing.
                    Case 1 To 6, 9
                        If UnitsExist(SecondAreaUnits) Then
                            GridField = "Heat Transfer Area" : GridValue = ToSTR(SecondArea) & " " & GetCustomDisplayUnit(unittypesenum.area_Renamed, SecondAreaUnits).Trim : GridCol = 0 : GridHead = 112
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                        Else
                            GridField = "Heat Transfer Area" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 112
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        End If

                        If UnitsExist(SecondConvCoefficientUnits) Then
                            GridField = "Overall Heat Transfer Coef." : GridValue = ToSTR(SecondConvCoefficient) & " " & GetCustomDisplayUnit(unittypesenum.heatTransCoeff_Renamed, SecondConvCoefficientUnits).Trim : GridCol = 0 : GridHead = 113
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                        Else
                            GridField = "Overall Heat Transfer Coef." : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 113
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        End If

                        If UnitsExist(SecondFlowRateUnits) Then
                            GridField = "Secondary Fluid Flow Rate" : GridValue = ToSTR(SecondFlowRate) & " " & GetCustomDisplayUnit(unittypesenum.massflowrate_Renamed, SecondFlowRateUnits).Trim : GridCol = 0 : GridHead = 109
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                        Else
                            GridField = "Secondary Fluid Flow Rate" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 109
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        End If

                        If UnitsExist(SecondSpecificHeatUnits) Then
                            GridField = "Secondary Fluid Specific Heat" : GridValue = ToSTR(SecondSpecificHeat) & " " & GetCustomDisplayUnit(unittypesenum.massheatCap_Renamed, SecondSpecificHeatUnits).Trim : GridCol = 0 : GridHead = 110
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                        Else
                            GridField = "Secondary Fluid Specific Heat" : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 110
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        End If

                        If UnitsExist(SecondInletTempUnits) Then
                            GridField = "Secondary Fluid Inlet Temp." : GridValue = ToSTR(SecondInletTemp) & " " & GetCustomDisplayUnit(unittypesenum.heatTransFluidTemperature_Renamed, SecondInletTempUnits).Trim : GridCol = 0 : GridHead = 111
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                        Else
                            GridField = "Secondary Fluid Inlet Temp." : GridValue = SpecifiedStr : GridCol = 0 : GridHead = 111
                            GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                            SpecifiedStr = GridValue
                        End If

                End Select
            End If

            ' The transient section is added only when ShowTransientFeatures is true.
            If ShowTransientFeatures() Then
                'Start a new section 
                GridHead = AddCheckBoxGridHeaderSection(GEGrid, "Transient Data", 0, 0, False) 'Start a new section.

                ' A negative mvarEventParameter entry means no event is defined and shows
                ' "Undefined". Otherwise GetEventText renders the value read through
                ' EventParameter at the same index.
                If mvarEventParameter(0) < 0 Then
                    GridField = "First Event" : GridValue = "Undefined" : GridCol = 0 : GridHead = 139
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                Else
                    GridField = "First Event" : GridValue = GetEventText(EventParameter(0), False) : GridCol = 0 : GridHead = 139
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                End If

                If mvarEventParameter(1) < 0 Then
                    GridField = "Second Event" : GridValue = "Undefined" : GridCol = 0 : GridHead = 140
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                Else
                    GridField = "Second Event" : GridValue = GetEventText(EventParameter(1), False) : GridCol = 0 : GridHead = 140
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                End If

                ' AbsoluteTime codes 0 to 3 map to start time, single event, cyclic dual and
                ' sequential dual initiation; any other code adds no initiation row.
                Select Case AbsoluteTime
                    Case 0
                        GridField = "Transient Initiation" : GridValue = "Start Time" : GridCol = 0 : GridHead = 138
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    Case 1
                        GridField = "Transient Initiation" : GridValue = "Single Event" : GridCol = 0 : GridHead = 138
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    Case 2
                        GridField = "Transient Initiation" : GridValue = "Cyclic Dual Events" : GridCol = 0 : GridHead = 138
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    Case 3
                        GridField = "Transient Initiation" : GridValue = "Sequential Dual Events" : GridCol = 0 : GridHead = 138
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                End Select

                ' Each of the two transient data sets gets one row, based only on its
                ' YDataVaries(1) flag.
                If mvarTransientData(0).YDataVaries(1) = True Then
                    GridField = "First Transient Data" : GridValue = "Apply New Transient Data" : GridCol = 0 : GridHead = 133
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                Else
                    GridField = "First Transient Data" : GridValue = "None" : GridCol = 0 : GridHead = 133
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                End If

                If mvarTransientData(1).YDataVaries(1) = True Then
                    GridField = "Second Transient Data" : GridValue = "Apply New Transient Data" : GridCol = 0 : GridHead = 134
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                Else
                    GridField = "Second Transient Data" : GridValue = "None" : GridCol = 0 : GridHead = 134
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                End If

                ' Repeat shows Yes if either of the two transient data sets has its repeat flag
                ' set.
                If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
                    GridField = "Repeat Transient" : GridValue = "Yes" : GridCol = 0 : GridHead = 137
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                Else
                    GridField = "Repeat Transient" : GridValue = "No" : GridCol = 0 : GridHead = 137
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                End If

                ' Only special condition codes 0 and 1 add a row; any other code leaves the
                ' transient special condition out.
                Select Case TransientSpecialCondition
                    Case 0
                        GridField = "Transient Special Condition" : GridValue = "None" : GridCol = 0 : GridHead = 136
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    Case 1
                        GridField = "Transient Special Condition" : GridValue = "Ignore Transient Data" : GridCol = 0 : GridHead = 136
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                End Select
            End If

            ' The Optional section begins with the rows added by the parent common junction, so
            ' the special condition and design factor rows come after them.
            GridHead = AddCheckBoxGridHeaderSection(GEGrid, "Optional", 0, 0, False) 'Start a new section.

            ' Parent is both the object called and the argument passed.
            Parent.FillEditGridJctCommon(GEGrid, Parent, False)

            ' Only the two listed junction conditions add a Special Condition row; any other
            ' condition leaves it out.
            Select Case Parent.SpecialCondition
                Case eSpecialJunctionCondition.NoSpecialCondition
                    GridField = "Special Condition" : GridValue = "None" : GridCol = 0 : GridHead = 101
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")


                Case eSpecialJunctionCondition.NoHeatTransfer
                    GridField = "Special Condition" : GridValue = "No Heat Transfer" : GridCol = 0 : GridHead = 101
                    GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")

            End Select

            ' The design factor sits in the Optional section rather than under Thermal Data, but
            ' it uses the same heat-transfer check.
            If IsHeatTransferModeled() = True Then
                GridField = "Design Factor Heat Transfer" : GridValue = ToSTR(DesignFactorHeatTransfer) : GridCol = 0 : GridHead = 114
                GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
            End If

            ' When the cost section is shown, every optimize flag produces exactly one Cost Report
            ' row, because Case Else covers all values other than PerformOptimization.
            If ShowFullCostInfo() Then
                'Start a new section 
                GridHead = AddCheckBoxGridHeaderSection(GEGrid, "Cost", 0, 0, False)

                Select Case mvarOptimizeFlag
                    Case optimizeFlagType.PerformOptimization
                        GridField = "Cost Report" : GridValue = "Included" : GridCol = 0 : GridHead = 116
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                    Case Else
                        GridField = "Cost Report" : GridValue = "Not Included" : GridCol = 0 : GridHead = 116
                        GridStr = AddCheckBoxGridRow(GEGrid, GridField, GridValue, GridCol, GridHead, "", False, "")
                End Select

            End If
        End With

    End Function
#End Region


End Class
