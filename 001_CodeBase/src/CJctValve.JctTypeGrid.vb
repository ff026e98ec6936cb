' Builds the property grid for a valve junction. It first adjusts rows already in the grid, then
' appends labelled rows in a fixed order: a Loss Model section, an optional Transient Data
' section, an Optional section that also holds the parent's common junction rows, and then either
' a Sizing or a Cost section. Each row goes through AddGEGridRow with a label, display text, an
' edit type and a numeric row id. Settings that are not set show the text "Unspecified", and
' negative values mostly leave their row out. The order of the calls sets the order of the rows on
' screen.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Partial Friend Class CJctValve

    ''' <summary>
    ''' GEGrid must already hold the rows this method edits in place; Parent supplies the common
    ''' junction rows and the special condition shown in the Optional section.
    ''' </summary>
    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon)
        ' With EXE_Mode set, a failing statement is skipped and the grid is left partly filled
        ' rather than stopping. In any other mode, the error goes back to the caller.
        If EXE_Mode Then On Error Resume Next
        Dim I As Integer
        Dim bSectionOK As Boolean
        Dim bRowOK As Boolean
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEC0C5F3888"'
        Dim Separator As String


        Dim TempConstants As String
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEC0C5F3888"'
        Dim TempStr As String
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEC0C5F3888"'
        Dim strValveLossModelSource As String
        Dim strUserLossValue As String
        ' The constants list must not use the decimal symbol as its separator. With a comma
        ' decimal symbol, "1,5" and "2,0" joined by commas could not be split again, so the
        ' colon-type separator is used in that case.
        If DecimalSymbol = CommonStrings.GetSepTypeCharacter(GlobalMod.sepTypeEnum.SepTypeComma) Then
            Separator = CommonStrings.GetSepTypeCharacter(GlobalMod.sepTypeEnum.septypeColon)
        Else
            Separator = CommonStrings.GetSepTypeCharacter(GlobalMod.sepTypeEnum.SepTypeComma)
        End If
        ' Shared placeholder for every row whose value has not been given.
        TempStr = "Unspecified"         'This variable contains the "Default Loss" or "Unspecified" Text
        ' The loop runs from the last row to the first because RemoveItem shifts the rows below up
        ' by one. Going downward, removing row 5 leaves rows 0 to 4, still to be visited, in
        ' place.
        For I = GEGrid.Rows - 1 To 0 Step -1
            'If the user updated this grid once then due to
            ' Arrow version 5.1.1, the label of the "Display/Input Variables"
            'was updated in the UpdateRows there is no need to go through all this code
            'UPGRADE_WARNING: Couldn't resolve default property of object GEGrid.Cell(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, I, 3) = "Inlet Elevation" Then
                ' Column 3 holds the row label. "Inlet Elevation" is renamed and "Outlet
                ' Elevation" dropped, so a grid filled under the older labels ends up with a
                ' single "Elevation" row.
                GEGrid.set_TextMatrix(I, 3, "Elevation")
            ElseIf GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, I, 3) = "Outlet Elevation" Then
                GEGrid.RemoveItem(I)
            End If
        Next I

        'Add the Loss Model section
        bSectionOK = AddGEGridSection(GEGrid, "Loss Model", 0, 0)
        ' Exactly one "Valve Data Source" row is added for each listed source. There is no Case
        ' Else, so any other ValveSource value adds no row.
        Select Case ValveSource
            Case valveSourceEnum.valveSourceHandbook
                '6.1.5045.36244   In the following, instead of passing 0 for the "Not Specified" GridDisplayType display type, I decided to pass 2
                '   The uses the "Handbook valve number x" instead of the "Default Handbook" string; the string "Not Specified" is appropriate.
                bRowOK = AddGEGridRow(GEGrid, "Valve Data Source", "Handbook - " & AddLossMgr.AddLossItem(AddLossIndex).GetDisplayName(2, True), 0, 111, "")
            Case valveSourceEnum.valveSourceUser
                bRowOK = AddGEGridRow(GEGrid, "Valve Data Source", "User Specified (Not Handbook)", 0, 111, "")
            Case valveSourceEnum.valveSourceDarby3K
                bRowOK = AddGEGridRow(GEGrid, "Valve Data Source", "3-K (Darby)", 0, 111, "")
            Case valveSourceEnum.valveSourceEquivLength
                ' A value of -1 means no length was entered, so only the loss type text is shown.
                ' Otherwise the value and a unit are appended, giving text of the form "Equivalent
                ' Length, <type text> (<value> feet)".
                If mvarUserLossValue = -1.0# Then
                    bRowOK = AddGEGridRow(GEGrid, "Valve Data Source", "Equivalent Length, " & JUNCTION.EquivLengthLossTypeText_Valves(EquivLengthLossType), 0, 111, "")
                Else
                    ' The unit word follows the system-wide alternate loss method, not a unit
                    ' stored on this valve: the English equivalent-length method gives feet, and
                    ' anything else gives meters.
                    If SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_English Then
                        strValveLossModelSource = "feet"
                    Else
                        strValveLossModelSource = "meters"
                    End If
                    strUserLossValue = ToSTR(mvarUserLossValue)
                    bRowOK = AddGEGridRow(GEGrid, "Valve Data Source", "Equivalent Length, " & JUNCTION.EquivLengthLossTypeText_Valves(EquivLengthLossType) & " (" & strUserLossValue & " " & strValveLossModelSource & ")", 0, 111, "")
                End If
        End Select

        ' LossType 0 (Cv) and 7 (Kv) add the same rows under different labels. Each row appears
        ' only when its value is zero or more, so a negative value hides it.
        Select Case LossType
            Case 0
                ' A nonzero CvKvFromTable means the coefficient comes from the open-percentage
                ' table, so the grid shows PctOpen instead of the user coefficient.
                If CvKvFromTable = 0 Then
                    If mvarUserLossValue >= 0 Then
                        bRowOK = AddGEGridRow(GEGrid, "User Specified Cv", "Cv= " & ToSTR(mvarUserLossValue), 0, 102, "")
                    End If
                Else
                    If PctOpen >= 0 Then
                        bRowOK = AddGEGridRow(GEGrid, "Cv From Open % Table", "% Open= " & ToSTR(PctOpen), 0, 102, "")
                    End If
                End If
                If mvarXTUser >= 0 Then
                    bRowOK = AddGEGridRow(GEGrid, "Xt", "Xt= " & ToSTR(mvarXTUser), 0, 130, "")
                End If
                If FL >= 0 Then
                    bRowOK = AddGEGridRow(GEGrid, "FL", "FL= " & ToSTR(FL), 0, 128, "")
                End If
                If FD >= 0 Then
                    bRowOK = AddGEGridRow(GEGrid, "FD", "FD= " & ToSTR(FD), 0, 127, "")
                End If
                ' The ID row carries its own unit string, IDUnits, while Xt, FL and FD are shown
                ' without units.
                If ID >= 0 Then
                    bRowOK = AddGEGridRow(GEGrid, "ID", "ID= " & ToSTR(ID) & " " & IDUnits, 0, 129, "")
                End If
            Case 7
                If CvKvFromTable = 0 Then
                    If mvarUserLossValue >= 0 Then
                        bRowOK = AddGEGridRow(GEGrid, "User Specified Kv", "Kv= " & ToSTR(mvarUserLossValue), 0, 102, "")
                    End If
                Else
                    If PctOpen >= 0 Then
                        bRowOK = AddGEGridRow(GEGrid, "Kv From Open % Table", "% Open= " & ToSTR(PctOpen), 0, 102, "")
                    End If
                End If
                If mvarXTUser >= 0 Then
                    bRowOK = AddGEGridRow(GEGrid, "Xt", "Xt= " & ToSTR(mvarXTUser), 0, 130, "")
                End If
                If FL >= 0 Then
                    bRowOK = AddGEGridRow(GEGrid, "FL", "FL= " & ToSTR(FL), 0, 128, "")
                End If
                If FD >= 0 Then
                    bRowOK = AddGEGridRow(GEGrid, "FD", "FD= " & ToSTR(FD), 0, 127, "")
                End If
                If ID >= 0 Then
                    bRowOK = AddGEGridRow(GEGrid, "ID", "ID= " & ToSTR(ID) & " " & IDUnits, 0, 129, "")
                End If

            ' For LossType 1, the rows depend on ValveSource: 3-K (Darby), equivalent length, or a
            ' plain constant K for any other source.
            Case 1
                If ValveSource = valveSourceEnum.valveSourceDarby3K Then
                    ' Only 3-K loss type 11 exposes the three user coefficients K1, Ki and Kd.
                    ' Every other 3-K type shows just its type text.
                    If Darby3KLossType = 11 Then
                        bRowOK = AddGEGridRow(GEGrid, "3-K Loss Type", JUNCTION.Darby3KLossTypeText_Valves(Darby3KLossType, False), 0, 134, "")

                        ' Each coefficient is checked on its own against -1, so a mix of given and
                        ' unspecified coefficients shows correctly.
                        If mvarUserLossValue = -1.0# Then   'result is what is displayed
                            bRowOK = AddGEGridRow(GEGrid, "K1", TempStr, 0, 103, "")
                        Else    'mvarUserLossValue is the value specified
                            bRowOK = AddGEGridRow(GEGrid, "K1", ToSTR(mvarUserLossValue), 0, 103, "")
                        End If
                        If mvarUserLossValue2 = -1.0# Then   'result is what is displayed
                            bRowOK = AddGEGridRow(GEGrid, "Ki", TempStr, 0, 135, "")
                        Else    'mvarUserLossValue is the value specified
                            bRowOK = AddGEGridRow(GEGrid, "Ki", ToSTR(mvarUserLossValue2), 0, 135, "")
                        End If
                        If mvarUserLossValue3 = -1.0# Then   'result is what is displayed
                            bRowOK = AddGEGridRow(GEGrid, "Kd", TempStr, 0, 136, "")
                        Else    'mvarUserLossValue is the value specified
                            bRowOK = AddGEGridRow(GEGrid, "Kd", ToSTR(mvarUserLossValue3), 0, 136, "")
                        End If

                    Else    'Darby3KLossType does NOT equals valveDarby3KLossModel
                        bRowOK = AddGEGridRow(GEGrid, "3-K Loss Type", JUNCTION.Darby3KLossTypeText_Valves(Darby3KLossType, False), 0, 134, "")
                    End If
                ElseIf ValveSource = valveSourceEnum.valveSourceEquivLength Then
                    ' Only equivalent-length type 3 adds an editable modified length. The other
                    ' types show only the loss type text.
                    If EquivLengthLossType = 3 Then
                        bRowOK = AddGEGridRow(GEGrid, "Equivalent Length Loss Type", JUNCTION.EquivLengthLossTypeText_Valves(EquivLengthLossType), 0, 137, "")
                        If mvarUserLossValue = -1.0# Then   'result is what is displayed
                            bRowOK = AddGEGridRow(GEGrid, "Equivalent Length (Modified)", TempStr, 0, 103, "")
                        Else    'mvarUserLossValue is the value specified
                            bRowOK = AddGEGridRow(GEGrid, "Equivalent Length (Modified)", ToSTR(mvarUserLossValue), 0, 103, "")
                        End If
                    Else
                        bRowOK = AddGEGridRow(GEGrid, "Equivalent Length Loss Type", JUNCTION.EquivLengthLossTypeText_Valves(EquivLengthLossType), 0, 137, "")
                    End If

                    'BHS00077 throttling valve option did not have a display option for K
                Else
                    ' A negative K hides the row, matching the Cv and Kv handling above.
                    If mvarUserLossValue >= 0 Then
                        bRowOK = AddGEGridRow(GEGrid, "Constant Loss Type", "K= " & ToSTR(mvarUserLossValue), 0, 102, "")
                    End If

                End If


            ' For variable loss types, TempConstants first holds the summary text from
            ' GEGridCommonString for the "Variable Loss Type" row. It is then reused for the
            ' joined curve-fit constants.
            Case 2, 3
                TempConstants = JUNCTION.GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, False)
                bRowOK = AddGEGridRow(GEGrid, "Variable Loss Type", TempConstants, 0, 102, "")
                ' CurveFitType 1 or -2 lists the constants and 2 shows "X-Y Interpolated". Any
                ' other value adds neither row.
                If CurveFitType = 1 Or CurveFitType = -2 Then
                    ' When the count is zero, CurveFitConstant(0) is never read, so an empty list
                    ' shows the placeholder.
                    If NumCurveFitConsts = 0 Then
                        bRowOK = AddGEGridRow(GEGrid, "Constants", TempStr, 0, 105, "")
                    Else
                        ' Seeding with element 0 and looping from 1 puts the separator only
                        ' between values. With three constants a, b and c, the text is a sep b sep
                        ' c.
                        TempConstants = ToSTR(CurveFitConstant(0))
                        For I = 1 To NumCurveFitConsts - 1
                            TempConstants = TempConstants & Separator & ToSTR(CurveFitConstant(I))
                        Next I
                        bRowOK = AddGEGridRow(GEGrid, "Constants", TempConstants, 0, 105, "")
                    End If
                ElseIf CurveFitType = 2 Then
                    bRowOK = AddGEGridRow(GEGrid, "Values", "X-Y Interpolated", 0, 105, "")
                End If
                ' Only the three listed reference density types produce a row. The user value goes
                ' through ToString rather than ToSTR, so its formatting can differ from the other
                ' rows.
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        bRowOK = AddGEGridRow(GEGrid, "Reference Density", "No Correction", 0, 133, "")
                    Case refdensityEnum.WaterAtSTP
                        bRowOK = AddGEGridRow(GEGrid, "Reference Density", "Water @STP", 0, 133, "")
                    Case refdensityEnum.UserSpecified
                        ' "User Specified (0.0624 lb/ft^3)"
                        bRowOK = AddGEGridRow(GEGrid, "Reference Density", "User Specified (" & RefDensityUserValue.ToString & " " & RefDensityUserUnits & ")", 0, 133, "")
                End Select
        End Select
        ' The multipliers row appears only when the multiplier table has at least one data point.
        If mvarLossMultipliers.NumDataPoints > 0 Then
            bRowOK = AddGEGridRow(GEGrid, "Loss Multipliers", "Losses Change with Diameter", 0, 114, "")
        End If
        ' A units string stands in for "value set": with units the value is shown, and without
        ' them the placeholder is shown.
        If UnitsExist(BackPressureUnits) Then
            bRowOK = AddGEGridRow(GEGrid, "Exit Pressure/HGL", ToSTR(BackPressure) & " " & Trim(BackPressureUnits), 0, 107, "")
        Else
            bRowOK = AddGEGridRow(GEGrid, "Exit Pressure/HGL", TempStr, 0, 107, "")
        End If
        ' Unlike exit pressure, the exit temperature row is left out entirely when no units are
        ' set and heat transfer is not modeled.
        If UnitsExist(BackTemperatureUnits) Then
            bRowOK = AddGEGridRow(GEGrid, "Exit Temperature", ToSTR(BackTemperature) & " " & Trim(BackTemperatureUnits), 0, 108, "")
        ElseIf IsHeatTransferModeled() Then
            bRowOK = AddGEGridRow(GEGrid, "Exit Temperature", TempStr, 0, 108, "")
        End If
        ' Types 2 and 3 show the stored value with its units. Types 0, 1, 4 and 5 name a pipe area
        ' instead. Any other type adds no row.
        Select Case mvarBaseAreaType
            Case 2
                bRowOK = AddGEGridRow(GEGrid, "Base Area", ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, 0, 110, "")
            Case 3 'since only areas are supported now. All diameters are converted to areas before they get set on this object
                bRowOK = AddGEGridRow(GEGrid, "Base Diameter", ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, 0, 110, "")
            Case 0
                bRowOK = AddGEGridRow(GEGrid, "Base Area", "Upstream Pipe Area", 0, 110, "")
            Case 1
                bRowOK = AddGEGridRow(GEGrid, "Base Area", "Downstream Pipe Area", 0, 110, "")
            Case 4
                bRowOK = AddGEGridRow(GEGrid, "Base Area", "Upstream Pipe Area Reduced", 0, 110, "")
            Case 5
                bRowOK = AddGEGridRow(GEGrid, "Base Area", "Downstream Pipe Area Reduced", 0, 110, "")
        End Select

        If UnitsExist(RestrictedAreaUnits) Then
            bRowOK = AddGEGridRow(GEGrid, "CdA", ToSTR(RestrictedArea) & " " & RestrictedAreaUnits, 0, 109, "")
        Else
            bRowOK = AddGEGridRow(GEGrid, "CdA", TempStr, 0, 109, "")
        End If

        ' The whole Transient Data section depends on ShowTransientFeatures, so its rows are
        ' absent when transient features are hidden.
        If ShowTransientFeatures() Then
            'Add Transient Data Section
            bSectionOK = AddGEGridSection(GEGrid, "Transient Data", 0, 0)

            ' The sign is tested on the stored field, while the text comes from the EventParameter
            ' property. A negative value shows "Undefined".
            If mvarEventParameter(0) < 0 Then
                bRowOK = AddGEGridRow(GEGrid, "First Event", "Undefined", 0, 122, "")
            Else
                bRowOK = AddGEGridRow(GEGrid, "First Event", JUNCTION.GetEventText(EventParameter(0), False), 0, 122, "")
            End If

            If mvarEventParameter(1) < 0 Then
                bRowOK = AddGEGridRow(GEGrid, "Second Event", "Undefined", 0, 123, "")
            Else
                bRowOK = AddGEGridRow(GEGrid, "Second Event", JUNCTION.GetEventText(EventParameter(1), False), 0, 123, "")
            End If


            ' AbsoluteTime 0 to 3 each map to one initiation mode. Any other value adds no row.
            Select Case AbsoluteTime
                Case 0
                    bRowOK = AddGEGridRow(GEGrid, "Transient Initiation", "Start Time", 0, 121, "")
                Case 1
                    bRowOK = AddGEGridRow(GEGrid, "Transient Initiation", "Single Event", 0, 121, "")
                Case 2
                    bRowOK = AddGEGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events", 0, 121, "")
                Case 3
                    bRowOK = AddGEGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events", 0, 121, "")
            End Select

            'UPGRADE_WARNING: Couldn't resolve default property of object mvarTransientData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If mvarTransientData(0).YDataVaries(1) Then
                bRowOK = AddGEGridRow(GEGrid, "First Transient Data", "Apply New Transient Data", 0, 116, "")
            Else
                bRowOK = AddGEGridRow(GEGrid, "First Transient Data", "None", 0, 116, "")
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object mvarTransientData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If mvarTransientData(1).YDataVaries(1) Then
                bRowOK = AddGEGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data", 0, 117, "")
            Else
                bRowOK = AddGEGridRow(GEGrid, "Second Transient Data", "None", 0, 117, "")
            End If

            ' A single "Repeat Transient" row covers both events: it shows Yes if either one
            ' repeats.
            If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
                bRowOK = AddGEGridRow(GEGrid, "Repeat Transient", "Yes", 0, 120, "")
            Else
                bRowOK = AddGEGridRow(GEGrid, "Repeat Transient", "No", 0, 120, "")
            End If
            Select Case TransientSpecialCondition
                Case 0
                    bRowOK = AddGEGridRow(GEGrid, "Transient Special Condition", "None", 0, 119, "")
                Case 1
                    bRowOK = AddGEGridRow(GEGrid, "Transient Special Condition", "Ignore Transient Data", 0, 119, "")
            End Select
        End If
        'Add the optional data section
        bSectionOK = AddGEGridSection(GEGrid, "Optional", 0, 0)
        ' The parent's common junction rows must be added right after the Optional section header,
        ' so they sit in that section ahead of Special Condition.
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)
        Select Case Parent.SpecialCondition
            Case 0
                bRowOK = AddGEGridRow(GEGrid, "Special Condition", "None", 0, 101, "")
            Case 1
                bRowOK = AddGEGridRow(GEGrid, "Special Condition", "Closed", 0, 101, "")
        End Select
        ' Added unconditionally, so the open-percentage table stays reachable from the grid
        ' whatever the loss settings.
        bRowOK = AddGEGridRow(GEGrid, "Open Percentages", "Apply New Table", 0, 125, "")
        ' Sizing takes precedence: the Cost section is added only when automated sizing is not
        ' used anywhere and full cost information is shown.
        If IsAutomatedSizingUsedAny() Then
            bSectionOK = AddGEGridSection(GEGrid, "Sizing", 0, 0)
            ' OptimizeFlag 5 shows automated sizing, 3 cost used in sizing, and 2 cost report
            ' only. Every other value shows None.
            Select Case mvarOptimizeFlag
                Case 5
                    bRowOK = AddGEGridRow(GEGrid, "Sizing Level", "Automated Size", 0, 112, "")
                Case 2, 3
                    If mvarOptimizeFlag = 3 Then
                        bRowOK = AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", 0, 112, "")
                    Else
                        bRowOK = AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", 0, 112, "")
                    End If
                Case Else
                    bRowOK = AddGEGridRow(GEGrid, "Sizing Level", "None", 0, 112, "")
            End Select
            'The following variable is used in RowCol in the GEGRID
            geJctConstraintsComboText = CommonStrings.GetGEJctGridComboListText(0)
            ' With exactly one constraint, its name is appended from mvarConstraintName(1), so
            ' constraint names are indexed from 1.
            If NumConstraints = 1 Then
                bRowOK = AddGEGridRow(GEGrid, "# Constraints", ToSTR(mvarNumConstraints) & " (" & mvarConstraintName(1) & ")", 4, 113, geJctConstraintsComboText)
            Else
                bRowOK = AddGEGridRow(GEGrid, "# Constraints", ToSTR(mvarNumConstraints), 4, 113, geJctConstraintsComboText)
            End If
        ElseIf ShowFullCostInfo() Then
            bSectionOK = AddGEGridSection(GEGrid, "Cost", 0, 0)
            ' In the Cost section, only flag 2 counts as included. Flag 3 shows "Not Included"
            ' here even though the Sizing section would describe it as cost used in sizing.
            Select Case mvarOptimizeFlag
                Case 2
                    bRowOK = AddGEGridRow(GEGrid, "Cost Report", "Included", 0, 112, "")
                Case Else
                    bRowOK = AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, 112, "")
            End Select
        End If
    End Function
End Class
