' Builds the default cost report layout in an OutputStyle record. It picks a cost group and type,
' from the caller or the saved CostSettings, then collects the cost report parameters marked as
' defaults for that group and stores them in AppDefault order with default units. Flags use -1 as
' true.
Imports System.Math
Partial Module Optimization


    Sub SetCostReportDefault(ByRef LocalUDT As OutputStyle, ByRef OptimizationCategory As Integer, Optional ByRef OptimizationCostType As Integer = Nothing)

        Dim Counter As Integer
        Dim NumValidParams As Integer
        Dim ValidParamID(23) As Integer
        Dim ValidParamUnits(23) As String
        Dim CostGroup As Integer

        Dim CostType As optobjCostTypeEnum

        ' In EXE mode any runtime error is skipped and execution continues with the next
        ' statement.
        If EXE_Mode Then On Error Resume Next

        ' A category of -1 asks for the saved cost settings; if no cost data type has been stored
        ' yet, group 10 and type 0 are used.
        If OptimizationCategory = -1 Then
            If CostSettings.CostDataType > 0 Then
                CostGroup = CostSettings.CostDataType
                CostType = CostSettings.CostType(1)
            Else
                'Set defaults if user has never viewed cost types yet AND does a save of 
                'data initialization - defaults can be used or changed later
                CostGroup = 10
                CostType = 0
            End If
        Else
            CostGroup = OptimizationCategory
            CostType = OptimizationCostType
        End If

        SetCostReportParamAvailibility(FORMMDI.costcalcMode, CostGroup, CostType)

        'Set default contents for cost report outputs
        NumValidParams = 0
        For Counter = 1 To 23
            With CostReportOutputParams(Counter)
                ' AppDefault is the parameter's position in the default order, so it must lie
                ' within 1 to 23; group 0 parameters qualify for every group.
                If (.AppDefault > 0 And .DisplayStatus >= 0 And (.OutputGroup = CostGroup Or .OutputGroup = 0)) Then
                    NumValidParams = NumValidParams + 1
                    ValidParamID(.AppDefault) = Counter
                    If .UsesUnits Then
                        ValidParamUnits(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                    End If
                End If
            End With
        Next Counter

        ReDim LocalUDT.DisplayOrderCostReport(NumValidParams)
        NumValidParams = 0
        ' Empty slots are skipped, so entries follow AppDefault order: if parameter 9 has
        ' AppDefault 1 and parameter 5 has AppDefault 2, entry 1 holds 9 and entry 2 holds 5.
        For Counter = 1 To 23
            If (ValidParamID(Counter) > 0) Then
                NumValidParams = NumValidParams + 1
                With LocalUDT.DisplayOrderCostReport(NumValidParams)
                    .ParamID = ValidParamID(Counter)
                    .OutputDisplayUnits = ValidParamUnits(Counter)
                    .GridColumn = 0
                End With
            End If
        Next Counter

        LocalUDT.NumCostReportParamsUsed = NumValidParams
        OUTPUT.SetOutputParamDisplayStatus(CostReportOutputParams, 23, LocalUDT.DisplayOrderCostReport, LocalUDT.NumCostReportParamsUsed)

        ' Optimised items are highlighted only when automated sizing is used somewhere; the full
        ' list is shown either way.
        If IsAutomatedSizingUsedAny() Then
            LocalUDT.ShowOptOnly = 0
            LocalUDT.HighlightOpt = -1
        Else
            LocalUDT.ShowOptOnly = 0
            LocalUDT.HighlightOpt = 0
        End If
        LocalUDT.DontShowZeroCost = -1
        LocalUDT.GroupPipeCosts = 0
        LocalUDT.ShowSubTotalsOnly = 0
        LocalUDT.UnitStyle = 0
        LocalUDT.SubtotalNumDecimal = 0
        LocalUDT.ItemsNumDecimal = 0

    End Sub


End Module
