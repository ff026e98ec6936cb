' Builds and applies the heat exchanger part of a junction's global edit grid. FillJctTypeGrid
' appends labelled rows to the grid for the junction's state: the loss model, loss multipliers,
' base area, tube data, thermal data, the common optional rows taken from the parent junction, and
' sizing or cost. CopyJctTypeDataFromGrid runs the other way. It reads which grid rows are ticked,
' using the list item stored in each row's RowData, and copies the matching properties from
' another junction's heat exchanger. It keeps the raw data file references held by RawDataManager
' in step with the copied file names. It then recomputes the base area and loss factor, with
' LoadFlag set to False for that step, and finally restores the caller's LoadFlag.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Class CJctHeatExch


#Region " IDZBJunction Interface"


    ''' <summary>
    ''' Appends rows for this heat exchanger to GEGrid in a fixed order of sections: Loss Model,
    ''' then Thermal Data when heat transfer is modelled, then Optional, then Sizing or Cost. Rows
    ''' are added only for fields that apply to the current LossType, HexType, RoughnessType and
    ''' sizing flag. A field that applies but has no units or text shows "Unspecified". Values whose
    ''' case has no branch add no row.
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

        ' In EXE_Mode any runtime error skips to the next statement. A failing row is then left
        ' out, and the rest of the grid is still filled.
        If EXE_Mode Then On Error Resume Next

        'Get the default decimal point symbol
        TempDecSym = GlobalMod.DecimalSymbol
        ' The joining character for curve fit constants must differ from the decimal symbol. Where
        ' the decimal symbol is the comma separator character, the colon separator is used
        ' instead, so the decimal points inside each constant stay readable.
        If TempDecSym <> GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
            tempCommaStr = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
        Else
            tempCommaStr = GetSepTypeCharacter(sepTypeEnum.septypeColon)
        End If
        ' Shown for any field that applies to this junction but has no units, name or constants
        ' set.
        DefaultValue = "Unspecified"

        With GEGrid
            'Revise some text on the Grid
            For Row = .Rows - 1 To 0 Step -1
                ' A heat exchanger shows one elevation. The inlet row is renamed and the outlet
                ' row is dropped. Column 3 holds the row titles that are matched here.
                If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, Row, 3) = "Inlet Elevation" Then
                    .TextMatrix(Row, 3) = "Elevation"
                ElseIf .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, Row, 3) = "Outlet Elevation" Then
                    .RemoveItem(Row)
                End If
            Next Row
        End With

        'Loss model heading
        SectionEnabled = CommonControls.AddGEGridSection(GEGrid, "Loss Model", 0, 0)

        ' Only LossType 1 through 4 add a loss row. Any other value, such as 0, leaves the Loss
        ' Model section empty apart from later rows.
        Select Case LossType

            Case 1
                'Constant loss coefficient
                If mvarUserLossValue >= 0.0# Then
                    ' The constant K row is shown only for a non-negative value. A negative value,
                    ' such as the -1 set by CopyJctTypeDataFromGrid when it falls back from
                    ' LossType 0, shows no Constant Loss Type row.
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Constant Loss Type", "K = " & CommonStrings.ToSTR(mvarUserLossValue), 0, 102, "")
                End If

            Case 2, 3
                'Variable and Schedule loss types
                CTitle = GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, False)
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Variable Loss Type", CTitle, 0, 102, "")
                ' CurveFitType 1 and -2 both list the constants, and 2 shows an interpolated
                ' table. Any other curve fit value adds no constants row.
                If CurveFitType = 1 Or CurveFitType = -2 Then
                    'Constant curve fit
                    If NumCurveFitConsts = 0 Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Constants", DefaultValue, 0, 105, "")
                    Else
                        ' The constants are joined in index order from 0 to NumCurveFitConsts - 1.
                        ' For example, three constants 0.5, 1.2 and 3 in a locale with a point
                        ' decimal give "0.5" + sep + "1.2" + sep + "3". Row is reused here as an
                        ' index because the grid loop above has finished.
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
                ' than these three adds no row.
                Select Case RefDensityType
                    ' This nested Select runs for both LossType 2 and LossType 3. A RefDensityType
                    ' outside the three listed values adds no density row.
                    Case refdensityEnum.NoCorrection
                        'No density correction needed in calculations
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Reference Density", "No Correction", 0, 132, "")
                    Case refdensityEnum.WaterAtSTP
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Reference Density", "Water @STP", 0, 132, "")
                    Case refdensityEnum.UserSpecified
                        ' The user density row shows the value and its units in brackets, for
                        ' example "User Specified (1000 kg/m3)" when the value is 1000 and the
                        ' units are kg/m3.
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Reference Density", "User Specified (" & _
                                           RefDensityUserValue.ToString & " " & _
                                           RefDensityUserUnits & ")", 0, 132, "")
                End Select


            ' Tube configuration losses get only this label here. Their details are added further
            ' down, in the LossType = 4 block.
            Case 4
                'Piping data
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Loss Model", "Tube Configuration", 0, 102, "")

        End Select

        'Loss Multipliers for velocity change
        If mvarLossMultipliers.NumDataPoints > 0 Then
            ' The row appears only when at least one multiplier data point exists. An empty
            ' multiplier set adds nothing.
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Loss Multipliers", "Losses Change with Diameter", 0, 117, "")
        End If

        'Decide which is the base area for changes in output data
        Select Case mvarBaseAreaType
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


        ' This repeats the Case 4 test from above so that the tube rows come after the multiplier
        ' and base area rows.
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
            ' The friction data set always gets a row under tube losses, showing "Unspecified"
            ' when no set is named.
            If CommonStrings.EmptyString(RoughnessDB) Then
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Friction Data Set", DefaultValue, 0, 120, "")
            Else
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Friction Data Set", RoughnessDB, 0, 120, "")
            End If

            ' Types 0 and 10 show an absolute roughness with units. Type 1 shows a relative
            ' roughness, type 3 a Hazen-Williams C, and type 4 a direct friction factor. Types 2,
            ' 5 and 6 use GetRoughText for their label. Type 7 is frictionless. Any other type
            ' adds no roughness row.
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
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Total Number of Tubes", CommonStrings.ToSTR(TotalNumTubes), 0, 122, "")
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Number of Tube Passes", CommonStrings.ToSTR(NumPasses), 0, 123, "")
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Percent Blocked Tubes", CommonStrings.ToSTR(PctBlockedTubes), 0, 124, "")

            ' The tube length row checks only its units. A length with blank units shows as
            ' "Unspecified" even if a number is stored.
            If CommonStrings.UnitsExist(TubeLengthUnits) Then
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Tube Length", CommonStrings.ToSTR(TubeLengthPerPass) & " " & TubeLengthUnits, 0, 125, "")
            Else
                'No tube length
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Tube Length", DefaultValue, 0, 125, "")
            End If
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Tube Fittings & Losses", CommonStrings.ToSTR(AdditionalLossFactor), 0, 126, "")
        End If

        ' The thermal section and the design factor row further down both depend on this same
        ' check. When heat transfer is not modelled, neither appears.
        If IsHeatTransferModeled() Then
            'Thermal data
            SectionEnabled = CommonControls.AddGEGridSection(GEGrid, "Thermal Data", 0, 0)

            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Heat Exchanger Type", JUNCTION.HeatExchTypeText(HexType), 0, 106, "")

            ' HeatRate and HeatRateUnits hold different quantities depending on HexType. They are
            ' shown as a heat rate for type 0, a discharge temperature for types 7 and 8, a
            ' temperature rise for type 10 and an enthalpy rise for type 11.
            Select Case HexType
                Case 0
                    If CommonStrings.UnitsExist(HeatRateUnits) Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Heat Rate", CommonStrings.ToSTR(HeatRate) & " " & Trim(HeatRateUnits), 0, 107, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Heat Rate", DefaultValue, 0, 107, "")
                    End If
                Case 7, 8
                    If CommonStrings.UnitsExist(HeatRateUnits) Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Discharge Temperature", CommonStrings.ToSTR(HeatRate) & " " & Trim(HeatRateUnits), 0, 108, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Discharge Temperature", DefaultValue, 0, 108, "")
                    End If
                Case 10
                    If CommonStrings.UnitsExist(HeatRateUnits) Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Temperature Rise", CommonStrings.ToSTR(HeatRate) & " " & Trim(HeatRateUnits), 0, 127, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Temperature Rise", DefaultValue, 0, 127, "")
                    End If
                Case 11
                    If CommonStrings.UnitsExist(HeatRateUnits) Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Enthalpy Rise", CommonStrings.ToSTR(HeatRate) & " " & Trim(HeatRateUnits), 0, 128, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Enthalpy Rise", DefaultValue, 0, 128, "")
                    End If
                Case 12
                    'Heat rate variable
                    'If the heat transfer or pressure type column is incomplete, display the
                    'default value
                    If CommonStrings.UnitsExist(HeatRateCurveUnits) Then
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Heat Rate Variable", "Apply New Heat Rate Data", 0, 129, "")
                    Else
                        RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Heat Rate Variable", DefaultValue, 0, 129, "")
                    End If

                ' These types are driven by secondary fluid and area data. Each of the five rows
                ' below shows "Unspecified" on its own when its units are missing, so partly
                ' entered data shows which pieces are still needed.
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
        ' The common rows are added by the parent junction here, after the Optional heading and
        ' before Special Condition. This call sets where those rows sit in the grid.
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        ' Only SpecialCondition values 0 and 2 get a row. Any other value adds nothing for this
        ' junction type.
        Select Case Parent.SpecialCondition
            Case 0
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Special Condition", "None", 0, 101, "")
            Case 2
                RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Special Condition", "No Heat Transfer", 0, 101, "")
        End Select

        If IsHeatTransferModeled() Then
            RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Design Factor Heat Transfer", CommonStrings.ToSTR(DesignFactorHeatTransfer), 0, 114, "")
        End If

        'Sizing
        If IsAutomatedSizingUsedAny() Then
            SectionEnabled = CommonControls.AddGEGridSection(GEGrid, "Sizing", 0, 0)

            ' Flag 5 is automated sizing. Flags 2 and 3 share a case and are split by the inner
            ' test. Every other flag, including 0, shows "None".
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
                ' In the Cost section only flag 2 counts as included. Flag 3 and every other value
                ' show "Not Included".
                Case 2
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Cost Report", "Included", 0, 116, "")
                Case Else
                    RowEnabled = CommonControls.AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, 116, "")
            End Select

        End If

    End Function

    ''' <summary>
    ''' This copies into this junction only the heat exchanger properties ticked in GEGrid, taking
    ''' them from SourceJct's heat exchanger. Shared items such as HexType can be set by several
    ''' ticked rows. The last row processed wins.
    ''' </summary>
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        'maintains a list of default values for heat exchanger properties
        'passed a junction object and grid reference
        'copies only those values associated with the type of heat exchanger to be copied
        'calls onto the CJctCommon copy function that copies data common to all junctionTypes
        'SourceJct: CJctCommon type object that represents the properties of a junction
        'gegrid : reference to a C1.Win.C1FlexGrid.Classic.C1FlexGridClassic object that holds the values associated with the listTypes
        If EXE_Mode Then
            ' In EXE_Mode a failing copy statement is skipped and the remaining ticked rows are
            ' still processed.
            On Error Resume Next
        End If
        Dim i As Integer
        Dim j As Integer
        Dim NumTubes As Integer
        Dim SourceJHeatExch As CJctHeatExch
        Dim ListType As Object
        Dim CurrentLoadFlag As Boolean
        ' The caller's LoadFlag is saved so it can be restored at the end. This keeps an outer
        ' load in progress undisturbed. While the properties are assigned it is held True.
        CurrentLoadFlag = LoadFlag
        LoadFlag = True
        ' SourceJct supplies both the heat exchanger properties through JHeatExch and the loss raw
        ' data file name, which is read straight from SourceJct.
        SourceJHeatExch = SourceJct.JHeatExch

        With GEGrid
            ' Every grid row is scanned. Only rows whose column 1 checkbox is ticked are copied,
            ' and each one is identified by the list item stored in its RowData.
            For i = 0 To .Rows - 1
                If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                    ListType = .RowData(i)
                    Select Case ListType
                        ' Ticking any of these four loss rows copies the whole loss block, so
                        ' ticking several of them repeats the same copy.
                        Case Is = jctheatexchlistItems.jctheatexchLossType, jctheatexchlistItems.jctheatexchLossValue, jctheatexchlistItems.jctheatexchLossConstants, jctheatexchlistItems.jctheatexchRefDensity
                            LossType = SourceJHeatExch.LossType
                            PressureType = SourceJHeatExch.PressureType
                            FlowType = SourceJHeatExch.FlowType
                            PressureUnits = SourceJHeatExch.PressureUnits
                            FlowUnits = SourceJHeatExch.FlowUnits
                            MaxGraphX = SourceJHeatExch.MaxGraphX
                            CurveFitType = SourceJHeatExch.CurveFitType
                            ' The count is set before the loop, so exactly NumCurveFitConsts
                            ' values are copied from index 0 onward.
                            NumCurveFitConsts = SourceJHeatExch.NumCurveFitConsts
                            For j = 0 To NumCurveFitConsts - 1
                                mvarCurveFitConstant(j) = SourceJHeatExch.CurveFitConstant(j)
                            Next j
                            LossValueUser = SourceJHeatExch.LossValueUser
                            ' Only LossType 3 takes the source's reference density settings. All
                            ' other loss types are reset to no correction with units "None", and
                            ' RefDensityUserValue keeps its old value.
                            Select Case LossType
                                Case 3
                                    'non density corrected loss, keep stored values
                                    RefDensityType = SourceJHeatExch.RefDensityType
                                    RefDensityUserValue = SourceJHeatExch.RefDensityUserValue
                                    RefDensityUserUnits = SourceJHeatExch.RefDensityUserUnits
                                Case Else
                                    'all other loss types, set reference to none
                                    RefDensityType = refdensityEnum.NoCorrection
                                    RefDensityUserUnits = "None"
                            End Select
                            ' The loss raw data file name is held on the parent junction object,
                            ' not on this heat exchanger. The heat rate file name below is held on
                            ' this object.
                            With JctObj(ParentJctIndex)
                                ' The reference is changed only when the file names differ. The
                                ' old reference for this junction number in the current scenario
                                ' is released, then the new one is registered.
                                If .RawDataFileName <> SourceJct.RawDataFileName Then
                                    If Not EmptyString(.RawDataFileName) Then
                                        'remove reference to this file from the master file list
                                        RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
                                    End If
                                    'set the name of the raw data file reference
                                    .RawDataFileName = SourceJct.RawDataFileName
                                    If Not EmptyString(.RawDataFileName) Then
                                        ' AddRawDataReference returns a count. When it returns 0
                                        ' the file name is cleared to "None" instead of keeping a
                                        ' reference that was not recorded.
                                        NumTubes = RawDataManager.AddRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber, 1)
                                        If NumTubes = 0 Then
                                            'we don't want to check for number of tubes
                                            'the rawdata manager has already checked this data and given a decalred name
                                            'and we know what the nice name is as this file was originally read in from the decalred file name data
                                            'but we also know that this file is not currently active, so are not going to check teh number of pipes, but only create the raw data file
                                            .RawDataFileName = "None"
                                        End If
                                    Else
                                    End If
                                Else
                                End If
                            End With
                        ' Base area type, value and units are copied together so the value is read
                        ' with the right meaning and units.
                        Case Is = jctheatexchlistItems.jctheatexchBaseArea
                            BaseAreaType = SourceJHeatExch.BaseAreaType
                            BaseAreaValue = SourceJHeatExch.BaseAreaValue
                            BaseAreaUnits = SourceJHeatExch.BaseAreaUnits
                        Case Is = jctheatexchlistItems.jctheatexchHexType
                            HexType = SourceJHeatExch.HexType
                        ' All four heat rate style rows copy HexType along with the value. This
                        ' way HeatRate is read as the same quantity as on the source, for example
                        ' a temperature rise rather than a heat rate.
                        Case Is = jctheatexchlistItems.jctheatexchHeatRate, jctheatexchlistItems.jctheatexchExitTemp, jctheatexchlistItems.jctheatexchTempRise, jctheatexchlistItems.jctheatexchEnthRise
                            HeatRate = SourceJHeatExch.HeatRate
                            HeatRateUnits = SourceJHeatExch.HeatRateUnits
                            HexType = SourceJHeatExch.HexType
                        Case Is = jctheatexchlistItems.jctheatexchHeatCurveParams
                            HeatRateCurveUnits = SourceJHeatExch.HeatRateCurveUnits
                            HeatRateFlowType = SourceJHeatExch.HeatRateFlowType
                            HeatRateFlowUnits = SourceJHeatExch.HeatRateFlowUnits
                            HeatRateMaxGraphX = SourceJHeatExch.HeatRateMaxGraphX
                            HeatRateCurveFitType = SourceJHeatExch.HeatRateCurveFitType
                            NumHeatRateCurveFitConsts = SourceJHeatExch.NumHeatRateCurveFitConsts
                            For j = 0 To NumHeatRateCurveFitConsts - 1
                                HeatRateCurveFitConstant(j) = SourceJHeatExch.HeatRateCurveFitConstant(j)
                            Next j
                            ' The same release-then-register steps as for the loss file are used,
                            ' but the name is held on this object. The reference is keyed by the
                            ' parent junction's number.
                            If HeatRateRawDataFileName <> SourceJHeatExch.HeatRateRawDataFileName Then
                                If Not EmptyString(HeatRateRawDataFileName) Then
                                    'remove reference to this file from the master file list
                                    'only if this junction is not linked to the master H-Q Junction
                                    RawDataManager.RemoveRawDataReference(HeatRateRawDataFileName, JctObj(ParentJctIndex).Number, ScenarioMgr.CurrentNumber)
                                End If
                                'set the name of the raw data file reference
                                HeatRateRawDataFileName = SourceJHeatExch.HeatRateRawDataFileName
                                If Not EmptyString(HeatRateRawDataFileName) Then
                                    NumTubes = RawDataManager.AddRawDataReference(HeatRateRawDataFileName, JctObj(ParentJctIndex).Number, ScenarioMgr.CurrentNumber, 1)
                                    ' A zero count from the manager leaves the heat rate file name
                                    ' as "None", the same rule as for the loss raw data file.
                                    If NumTubes = 0 Then
                                        HeatRateRawDataFileName = "None"
                                    Else
                                    End If
                                Else
                                End If
                            End If
                        Case Is = jctheatexchlistItems.jctheatexchSecondFlow
                            SecondFlowRate = SourceJHeatExch.SecondFlowRate
                            SecondFlowRateUnits = SourceJHeatExch.SecondFlowRateUnits
                            ' HexType is taken from the source only when the current type is one
                            ' that does not use secondary fluid data (0, 7, 8, 10, 11 or 12). For
                            ' example, a target of type 0 and a source of type 5 gives type 5,
                            ' while a target already of type 3 stays type 3. The test uses HexType
                            ' as it stands at this row, so a HexType row handled earlier in the
                            ' loop changes the outcome.
                            Select Case HexType
                                Case 0, 7 To 8, 10 To 12
                                    HexType = SourceJHeatExch.HexType
                                Case Else
                                    'do nothing
                            End Select
                        Case Is = jctheatexchlistItems.jctheatexchSecondSpecHeat
                            SecondSpecificHeat = SourceJHeatExch.SecondSpecificHeat
                            SecondSpecificHeatUnits = SourceJHeatExch.SecondSpecificHeatUnits
                            ' Same HexType rule as for the secondary flow row above.
                            Select Case HexType
                                Case 0, 7 To 8, 10 To 12
                                    HexType = SourceJHeatExch.HexType
                                Case Else
                                    'do nothing
                            End Select
                        Case Is = jctheatexchlistItems.jctheatexchSecondTemp
                            SecondInletTemp = SourceJHeatExch.SecondInletTemp
                            SecondInletTempUnits = SourceJHeatExch.SecondInletTempUnits
                            ' Same HexType rule as for the secondary flow row above.
                            Select Case HexType
                                Case 0, 7 To 8, 10 To 12
                                    HexType = SourceJHeatExch.HexType
                                Case Else
                                    'do nothing
                            End Select
                        Case Is = jctheatexchlistItems.jctheatexchSecondArea
                            SecondArea = SourceJHeatExch.SecondArea
                            SecondAreaUnits = SourceJHeatExch.SecondAreaUnits
                            ' Same HexType rule as for the secondary flow row above.
                            Select Case HexType
                                Case 0, 7 To 8, 10 To 12
                                    HexType = SourceJHeatExch.HexType
                                Case Else
                                    'do nothing
                            End Select
                        Case Is = jctheatexchlistItems.jctheatexchSecondConvCoeff
                            'load up the values in to the second convection coefficient from the from the grid
                            SecondConvCoefficient = SourceJHeatExch.SecondConvCoefficient
                            SecondConvCoefficientUnits = SourceJHeatExch.SecondConvCoefficientUnits
                            ' Same HexType rule as for the secondary flow row above.
                            Select Case HexType
                                Case 0, 7 To 8, 10 To 12
                                    HexType = SourceJHeatExch.HexType
                                Case Else
                                    'do nothing
                            End Select
                        Case Is = jctheatexchlistItems.jctheatexchDesignFactorHeatTransfer
                            'copny over the design factor value
                            DesignFactorHeatTransfer = SourceJHeatExch.DesignFactorHeatTransfer
                        Case Is = jctheatexchlistItems.jctheatexchlistLossMultipliers
                            'loss multipliers
                            ClearAllLossMultipliers(False)
                            mvarLossMultipliers.CopyMeFrom(SourceJHeatExch.LossMultipliers)
                            SetLossMultDiamUnitFactor()
                        Case Is = jctheatexchlistItems.jctheatexchOptFlag
                            OptimizeFlag = SourceJHeatExch.OptimizeFlag
                        ' Tube inside diameter and its units are copied along with material, size
                        ' and type, so the four tube description fields stay together.
                        Case Is = jctheatexchlistItems.jctheatexchTubeType
                            TubeMaterial = SourceJHeatExch.TubeMaterial
                            TubeSize = SourceJHeatExch.TubeSize
                            TubeType = SourceJHeatExch.TubeType
                            TubeID = SourceJHeatExch.TubeID
                            TubeIDUnits = SourceJHeatExch.TubeIDUnits
                        ' Roughness type, value and units are copied together with the data set
                        ' name, because how the value is read depends on the type.
                        Case Is = jctheatexchlistItems.jctheatexchTubeRoughness
                            RoughnessDB = SourceJHeatExch.RoughnessDB
                            RoughnessType = SourceJHeatExch.RoughnessType
                            Roughness = SourceJHeatExch.Roughness
                            RoughnessUnits = SourceJHeatExch.RoughnessUnits
                        Case Is = jctheatexchlistItems.jctheatexchTubeScaleFactor
                            ScaleFactor = SourceJHeatExch.ScaleFactor
                        Case Is = jctheatexchlistItems.jctheatexchTubeTotalNum
                            TotalNumTubes = SourceJHeatExch.TotalNumTubes
                        Case Is = jctheatexchlistItems.jctheatexchTubeNumPasses
                            NumPasses = SourceJHeatExch.NumPasses
                        Case Is = jctheatexchlistItems.jctheatexchTubePctBlocked
                            PctBlockedTubes = SourceJHeatExch.PctBlockedTubes
                        Case Is = jctheatexchlistItems.jctheatexchTubeLength
                            TubeLengthPerPass = SourceJHeatExch.TubeLengthPerPass
                            TubeLengthUnits = SourceJHeatExch.TubeLengthUnits
                        Case Is = jctheatexchlistItems.jctheatexchTubeAddLoss
                            AdditionalLossFactor = SourceJHeatExch.AdditionalLossFactor
                        Case Else
                            'do nothing
                    End Select
                End If
            Next i
        End With
        ' This releases the reference to the source junction's heat exchanger. The source object
        ' itself is not changed by this method.
        SourceJHeatExch = Nothing
        'check to see if the loss type got messed up
        If LossType = 0 Then
            'set to next best available
            LossType = 1
            LossValueUser = -1
        End If
        'do any remaining work on the data
        LoadFlag = False
        CalcBaseArea()
        UpdateLossFactor(diaChangeEnum.diaInput)
        LoadFlag = CurrentLoadFlag
    End Function

#End Region

End Class
