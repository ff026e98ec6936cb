' Builds the property-grid view of a relief valve junction by rewriting and appending rows on a
' C1FlexGridClassic grid through CommonControls.AddGEGridSection and AddGEGridRow. The grid first
' has its inherited elevation rows adjusted. Sections are then appended in a fixed order: Valve
' Model, Loss Model, Optional, and finally either Sizing or Cost. Which rows appear is decided by
' the valve's own state, mainly LossType, VariableDataType, CurveFitType and the unit strings
' tested with UnitsExist. The Optional section delegates its common rows to the parent's
' FillEditGridJctCommon before adding the special-condition row.
#Region "Imports"

Imports Arrow.VariableProfileTimeFrom
Imports C1.Win.C1FlexGrid.Classic
Imports EpanetClass_NET
Imports System.Drawing.Drawing2D
Imports U_Get = Arrow.clsUnitsRENVEVIA.GetUnits


#End Region

Partial Friend Class CJctReliefValve

    ' Which curve fit is used.
    Private Enum EN_CurveFunc
        ''' <summary>
        ''' Used against CurveFitType to decide whether the Constants row lists fitted constants or
        ''' shows the interpolated-values row.
        ''' </summary>
        LastUsedFit = 0
        MostAccurateFit = 1
        XYPairs = 2
    End Enum

    ' What the variable loss data give.
    Private Enum EN_VariableDataType
        ''' <summary>
        ''' Picks between the Cv-labelled and Kv-labelled row sets inside the VariableLinear and
        ''' VariableTable loss branches.
        ''' </summary>
        SetPointCv = 0
        SetPointKv = 1
    End Enum

    ' How the relief valve loss is defined.
    Private Enum EN_HowDefined
        ''' <summary>
        ''' These numeric values are matched directly against LossType in the Loss Model select, so
        ''' they must stay aligned with whatever values LossType holds.
        ''' </summary>
        BasicDefinition = 0
        BasicDefinitionKv = 1
        KValue = 2
        CurveFit = 3
        XY = 4
        VariableLinear = 5
        VariableTable = 6
    End Enum

#Region " Fill Control Grids "

    ''' <summary>
    ''' Rows are appended to the end of the grid, so the order of the calls below is the order the
    ''' user sees; GEGrid must already hold the base rows whose column 3 labels are checked first.
    ''' </summary>
    Function FillJctTypeGrid(ByRef GEGrid As C1FlexGridClassic,
                             ByRef Parent As CJctCommon) As Object

        ' Only in EXE_Mode is a failing grid call skipped and filling continued, which can leave a
        ' partly filled grid; otherwise the error reaches the caller.
        If EXE_Mode Then On Error Resume Next

        Dim strResult As String
        Dim i As Int32
        Dim p1Result, p3Result As Boolean
        Dim strSepChar, DecimalSymbol, sResult, strDefault As String
        ' Starts False and is set True only by the Cv, Kv and variable loss branches; it later
        ' chooses between the Xt/FD/FL/diameter rows and the single CdA row.
        Dim DoFD_FL As Boolean
        Dim sLossType As String

        'get the decimal symbol and set the appropriate list separator character
        DecimalSymbol = GlobalMod.DecimalSymbol
        ' The list separator must differ from the decimal symbol so joined constants stay
        ' readable: with a period decimal, 1.5 and 2.3 join as "1.5,2.3", but with a comma decimal
        ' the colon gives "1,5:2,3".
        If DecimalSymbol <> CommonStrings.GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
            strSepChar = CommonStrings.GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
        Else
            strSepChar = CommonStrings.GetSepTypeCharacter(sepTypeEnum.septypeColon)
        End If
        ' Shown in place of any value that is missing, zero or has no units.
        strDefault = "Unspecified"

        With GEGrid

            'change the inlet elevation row to elevation and remove the outlet elevation row

            For i = .Rows - 1 To 0 Step -1
                ' Matching is on the exact label text in column 3; walking from the last row down
                ' to 0 means a removal never skips an untested row.
                If .Cell(CellPropertySettings.flexcpText, i, 3) = "Inlet Elevation" Then
                    .TextMatrix(i, 3) = "Elevation"
                ElseIf .Cell(CellPropertySettings.flexcpText, i, 3) = "Outlet Elevation" Then
                    ' RemoveItem shifts later rows up by one; those rows were already tested
                    ' on earlier passes.
                    .RemoveItem(i)
                End If
            Next

        End With

        '------------------------
        '   VALVE MODEL
        '------------------------

        p1Result = CommonControls.AddGEGridSection(GEGrid, "Valve Model")

        ' Only values 1 to 3 add a Valve Type row; any other ValveType leaves the section without
        ' one.
        Select Case ValveType
            Case 1
                'RELIEF VALVE - INTERNAL
                p1Result = CommonControls.AddGEGridRow(GEGrid, "Valve Type", "Relief Valve (Internal)", , 106)
            Case 2
                'RELIEF VALVE - AT EXIT
                p1Result = CommonControls.AddGEGridRow(GEGrid, "Valve Type", "Relief Valve (At Exit)", , 106)
            Case 3
                'RELIEF VALVE - INLINE EXIT
                p1Result = CommonControls.AddGEGridRow(GEGrid, "Valve Type", "Relief Valve (Inline Exit)", , 106)
        End Select

        ' Value and units are joined with a space, so 50 with "psig" shows "50 psig"; without
        ' units the row is left out entirely.
        If UnitsExist(BackPressureUnits) Then
            p1Result = CommonControls.AddGEGridRow(GEGrid, "Exit Pressure", _
                                                    ToSTR(BackPressure) & " " & BackPressureUnits, , _
                                                    108)
        End If

        ' Unlike the pressure rows, this row is always added, showing True or False.
        If Balanced Then
            p1Result = CommonControls.AddGEGridRow(GEGrid, "Constant Backpressure", _
                                                    "True", , _
                                                    125)
        Else
            p1Result = CommonControls.AddGEGridRow(GEGrid, "Constant Backpressure", _
                                                    "False", , _
                                                    125)
        End If

        If UnitsExist(OverPressureUnits) Then
            p1Result = CommonControls.AddGEGridRow(GEGrid, "Overpressure", _
                                                    ToSTR(OverPressure) & " " & OverPressureUnits, , _
                                                    127)
        End If

        If UnitsExist(CrackPressureUnits) Then
            p1Result = CommonControls.AddGEGridRow(GEGrid, "Set Pressure", _
                                                    ToSTR(CrackPressure) & " " & CrackPressureUnits, , _
                                                    107)
        End If

        If UnitsExist(BlowdownPressureUnits) Then
            p1Result = CommonControls.AddGEGridRow(GEGrid, "Blowdown Pressure", _
                                                    ToSTR(BlowdownPressure) & " " & BlowdownPressureUnits, _
                                                    , 128)
        End If

        ' The remote sensing row is only offered for a balanced valve.
        If Balanced Then
            p1Result = CommonControls.AddGEGridRow(GEGrid, "Remote Sensing", _
                                                    "Apply Remote Sensing Settings", , _
                                                    130)
        End If


        '------------------------
        '   LOSS MODEL
        '------------------------

        p1Result = CommonControls.AddGEGridSection(GEGrid, "Loss Model")

        Select Case LossType
            Case EN_HowDefined.BasicDefinition
                ' A negative value suppresses the row and leaves DoFD_FL False, so the CdA row is
                ' shown later instead of the Cv-specific rows.
                If mvarUserLossValue >= 0 Then
                    p1Result = CommonControls.AddGEGridRow(GEGrid, "Constant Loss Type", "Cv = " & _
                                                            ToSTR(mvarUserLossValue), , 102)
                    DoFD_FL = True
                End If
            ' Same rule as the Cv case, with the Kv label.
            Case EN_HowDefined.BasicDefinitionKv
                If mvarUserLossValue >= 0 Then
                    p1Result = CommonControls.AddGEGridRow(GEGrid, "Constant Loss Type", "Kv = " & _
                        ToSTR(mvarUserLossValue), , 102)
                    DoFD_FL = True
                End If
            ' A K value never sets DoFD_FL, so it is always followed by the CdA row.
            Case EN_HowDefined.KValue
                If mvarUserLossValue >= 0 Then
                    p1Result = CommonControls.AddGEGridRow(GEGrid, "Constant Loss Type", "K = " & _
                                                            ToSTR(mvarUserLossValue), , 102)
                End If
            ' Curve fit and X-Y definitions share one description row built from the pressure and
            ' flow types and units; the following row depends on CurveFitType.
            Case EN_HowDefined.CurveFit, EN_HowDefined.XY
                sLossType = GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits)
                p1Result = CommonControls.AddGEGridRow(GEGrid, "Variable Loss Type", sLossType, , 102)

                ' Both fitted modes list the stored constants; the XYPairs mode shows only that
                ' the values are interpolated, and any other CurveFitType adds no second row.
                If CurveFitType = EN_CurveFunc.LastUsedFit Or CurveFitType = EN_CurveFunc.MostAccurateFit Then

                    'the constant row will show the constants
                    If NumCurveFitConsts = 0 Then
                        ' With zero constants the row reads "Unspecified" rather than an empty
                        ' list.
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Constants", strDefault, , 105)
                    Else
                        ' The first constant is written on its own so no leading separator
                        ' appears; with constants 1.2, 0.5 and 3 and a period decimal, the loop
                        ' appends ",0.5" and ",3" to give "1.2,0.5,3", and a single constant skips
                        ' the loop.
                        strResult = ToSTR(CurveFitConstant(0))

                        For i = 1 To NumCurveFitConsts - 1
                            strResult = strResult & strSepChar & ToSTR(CurveFitConstant(i))
                        Next i

                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Constants", strResult, , 105)
                    End If
                ElseIf CurveFitType = EN_CurveFunc.XYPairs Then
                    'the values row will indicate that the values are interpolated
                    p1Result = CommonControls.AddGEGridRow(GEGrid, "Values", "X-Y Interpolated", , 105)
                End If
            ' The Cv setpoint case shows the full-open Cv from mvarUserLossValue; the Kv setpoint
            ' case instead describes a non-linear X-Y profile.
            Case EN_HowDefined.VariableLinear
                'variable loss type row
                Select Case VariableDataType
                    Case EN_VariableDataType.SetPointCv
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Variable Profile Type", "Linear based on setpoints", , 126)
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Variable Cv Loss Type", "Cv vs. Setpoint Data", , 102)
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Full Open Loss", "Cv = " & ToSTR(mvarUserLossValue) _
                                                                , , 103)
                    Case EN_VariableDataType.SetPointKv
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Variable Profile Type", "Non-Linear", , 126)
                        ' Balanced is passed through as the final argument of GEGridCommonString;
                        ' both branches otherwise use the same arguments.
                        If Balanced Then
                            sResult = GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, True)
                        Else
                            sResult = GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, False)
                        End If
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Variable Cv Loss Type", sResult, , 102)
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Values", "X-Y Interpolated", , 105)
                End Select
                ' Set regardless of VariableDataType, so the Xt/FD/FL/diameter rows follow even
                ' when neither data-type case matched.
                DoFD_FL = True

            ' Mirrors the VariableLinear branch with Kv labels in place of Cv labels.
            Case EN_HowDefined.VariableTable
                'variable loss type row
                Select Case VariableDataType
                    Case EN_VariableDataType.SetPointCv
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Variable Profile Type", "Linear based on setpoints", , 126)
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Variable Kv Loss Type", "Kv vs. Setpoint Data", , 102)
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Full Open Loss", "Kv = " & ToSTR(mvarUserLossValue) _
                                                             , , 103)
                    Case EN_VariableDataType.SetPointKv
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Variable Profile Type", "Non-Linear", , 126)
                        If Balanced Then
                            sResult = GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, True)
                        Else
                            sResult = GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, False)
                        End If
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Variable Kv Loss Type", sResult, , 102)
                        p1Result = CommonControls.AddGEGridRow(GEGrid, "Values", "X-Y Interpolated", , 105)
                End Select
                DoFD_FL = True
        End Select

        '-------------------------------------------------------------------------
        '   do this for the Cv and Kv loss types
        '-------------------------------------------------------------------------
        If DoFD_FL Then

            ' Xt is shown from mvarRestrictedArea as a bare number with no units.
            p3Result = CommonControls.AddGEGridRow(GEGrid, "Xt", ToSTR(mvarRestrictedArea), , 109)


            ' Zero or negative FD, and likewise FL below, is treated as not set and shown as
            ' "Unspecified".
            If FD > 0.0 Then
                p3Result = CommonControls.AddGEGridRow(GEGrid, "FD", ToSTR(FD), , 115)
            Else
                p3Result = CommonControls.AddGEGridRow(GEGrid, "FD", strDefault, , 115)
            End If

            If FL > 0.0 Then
                p3Result = CommonControls.AddGEGridRow(GEGrid, "FL", ToSTR(FL), , 116)
            Else
                p3Result = CommonControls.AddGEGridRow(GEGrid, "FL", strDefault, , 116)
            End If

            ' The diameter is shown with its units only when units are present; otherwise
            ' "Unspecified" appears even if ID holds a number.
            If UnitsExist(IDUnits) Then
                p3Result = CommonControls.AddGEGridRow(GEGrid, "Valve Diameter", ToSTR(ID) & " " & IDUnits, , _
                                                        117)
            Else
                p3Result = CommonControls.AddGEGridRow(GEGrid, "Valve Diameter", strDefault, , 117)
            End If

        ElseIf UnitsExist(RestrictedAreaUnits) Then
            ' Reached for K, curve fit and X-Y definitions, or for a Cv/Kv constant whose value
            ' was negative.
            p3Result = CommonControls.AddGEGridRow(GEGrid, "CdA", ToSTR(RestrictedArea) & " " & _
                                                    RestrictedAreaUnits, , 109)
        Else
            p3Result = CommonControls.AddGEGridRow(GEGrid, "CdA", strDefault, , 109)
        End If

        '-------------------------------------------------------------------------
        '   Loss Table Multipliers
        '-------------------------------------------------------------------------
        If mvarLossMultipliers.NumDataPoints > 0 Then
            ' Added only when the multiplier table has data points; the row text is fixed and
            ' lists no values.
            p3Result = CommonControls.AddGEGridRow(GEGrid, "Loss Multipliers", "Losses Change with Diameter", , 112)
        End If


        '*****************************************************************
        ' Base Area (or base diameter)
        '******************************************************************
        Select Case mvarBaseAreaType
            ' User-defined area or diameter shows the stored value and units, the pipe-based
            ' choices show descriptive text, and any other type adds no row.
            Case GlobalMod.BaseAreaType.UserDef
                p3Result = CommonControls.AddGEGridRow(GEGrid, "Base Area", ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, , _
                                            110)
            Case GlobalMod.BaseAreaType.UserDef_Diameter
                p3Result = CommonControls.AddGEGridRow(GEGrid, "Base Diameter", ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, , _
                                            110)
            Case GlobalMod.BaseAreaType.UpstreamPipe
                p3Result = CommonControls.AddGEGridRow(GEGrid, "Base Area", "Upstream Pipe Area", , 110)
            Case GlobalMod.BaseAreaType.DownstreamPipe
                p3Result = CommonControls.AddGEGridRow(GEGrid, "Base Area", "Downstream Pipe Area", , 110)
            Case GlobalMod.BaseAreaType.UpstreamPipeReduced
                p3Result = CommonControls.AddGEGridRow(GEGrid, "Base Area", "Upstream Pipe Area Reduced", , 110)
            Case GlobalMod.BaseAreaType.DownstreamPipeReduced
                p3Result = CommonControls.AddGEGridRow(GEGrid, "Base Area", "Downstream Pipe Area Reduced", , 110)
        End Select

        '------------------------
        '   OPTIONAL
        '------------------------------

        p1Result = CommonControls.AddGEGridSection(GEGrid, "Optional")

        'fill with the common rows
        'We pass ByRef, so the geGrid object is set in the subroutine
        Parent.FillEditGridJctCommon(GEGrid, Parent)

        'add special condition row if necessary
        Select Case Parent.SpecialCondition
            ' Added after the parent's common rows, so the special-condition row ends the Optional
            ' section; a value outside these four adds no row.
            Case GlobalMod.SpecialConditionType.None
                p3Result = CommonControls.AddGEGridRow(GEGrid, "Special Condition", "None", , 101)
            Case GlobalMod.SpecialConditionType.FailOpen
                p3Result = CommonControls.AddGEGridRow(GEGrid, "Special Condition", "Failed Open", , 101)
            Case GlobalMod.SpecialConditionType.FailClose
                p3Result = CommonControls.AddGEGridRow(GEGrid, "Special Condition", "Failed Closed", , 101)
            Case GlobalMod.SpecialConditionType.Inactive
                p3Result = CommonControls.AddGEGridRow(GEGrid, "Special Condition", "Ignore Relief Valve", , 101)
        End Select

        '------------------------
        '   SIZING
        '-------------------------

        'If there are automated sizing constraints present in the model or the symbol is active
        'add sizing rows
        If IsAutomatedSizingUsedAny() Then
            ' The Sizing section is used whenever automated sizing is in use; the Cost section is
            ' only tried otherwise, and neither is added when both tests fail.
            p1Result = CommonControls.AddGEGridSection(GEGrid, "Sizing")

            Select Case mvarOptimizeFlag
                Case GlobalMod.OptimizeCode.Optimized_AutoSize
                    p3Result = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Automated Size", , 111)
                Case GlobalMod.OptimizeCode.Optimized_Cost, GlobalMod.OptimizeCode.Optimized_CostReportOnly
                    ' The two cost flags share a case and are told apart here so each gets its own
                    ' label.
                    If mvarOptimizeFlag = GlobalMod.OptimizeCode.Optimized_Cost Then
                        p3Result = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", , 111)
                    Else
                        p3Result = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", , 111)
                    End If
                Case Else
                    p3Result = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "None", , 111)
            End Select

            ' Stored before use because both constraint rows below pass this text as their final
            ' argument.
            geJctConstraintsComboText = CommonStrings.GetGEJctGridComboListText(0)

            ' With exactly one constraint, its name from mvarConstraintName(1) is appended, as in
            ' "1 (Name)"; the names are read from index 1.
            If NumConstraints = 1 Then
                p3Result = CommonControls.AddGEGridRow(GEGrid, "# Constraints", ToSTR(mvarNumConstraints) & " (" & _
                                                       mvarConstraintName(1) & ")", 4, 113, _
                                                         geJctConstraintsComboText)
            Else
                p3Result = CommonControls.AddGEGridRow(GEGrid, "# Constraints", ToSTR(mvarNumConstraints), 4, 113, _
                                                          geJctConstraintsComboText)
            End If

        ElseIf Optimization.ShowFullCostInfo() Then
            p1Result = CommonControls.AddGEGridSection(GEGrid, "Cost")

            'Add GE row and set mvarOptimizeFlag variable
            Select Case mvarOptimizeFlag
                ' In this branch automated sizing is not in use; only Optimized_CostReportOnly
                ' shows "Included", and every other flag, Optimized_Cost included, shows "Not
                ' Included".
                Case GlobalMod.OptimizeCode.Optimized_CostReportOnly
                    'This  refers to the sizing level being set to None with Optimized_Cost or
                    ' the sizing level being set to Cost REPORT only
                    p3Result = CommonControls.AddGEGridRow(GEGrid, "Cost Report", "Included", , 111)
                Case Else
                    p3Result = CommonControls.AddGEGridRow(GEGrid, "Cost Report", "Not Included", , 111)
            End Select
        End If

    End Function

#End Region

End Class
