Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class CScenario


    ''' <summary>
    ''' Builds this scenario's saved difference list against its parent. Each recorded setting adds
    ''' a name to mvarOutputDataName and its text at the same index in mvarOutputDataLine, starting
    ''' from index 1. At the end mvarNumOutputLines is set to the number of entries recorded. When
    ''' nothing is recorded the arrays are not resized and keep what they held before, so their
    ''' bounds do not give the line count; only mvarNumOutputLines does. A full build writes every
    ''' setting whether or not it differs, with two exceptions. The junction delta lines are not
    ''' forced. The pipe sizing lines are skipped whenever IsAutomatedSizingUsedAny returns False.
    ''' </summary>
    Public Sub UpdateCurrentScenarioOutputData(Optional ByRef ForceFullBuild As Boolean = False)

        ' This Sub checks for any changes with respects to
        ' the current output data array and the scenario output data array
        ' If any differences are found, then the changed data parameter(s)
        ' are updated

        ' The following output data is checked for changes:
        'Pipe Output Data
        '  Pipe Data Order
        '  Pipe Data Units
        'Junction Output Data
        '  Junction Data Order
        '  Junction Data Units
        'Pump Summary Output Data
        '  Pump Summary Order
        '  Pump Summary Units
        'Valve Summary Output Data
        '  Valve Summary Order
        '  Valve Summary Units
        'Tank Summary Output Data
        '  Tank Summary Order
        '  Tank Summary Units
        '***Check the pipe heat trasfer data***
        'General section options
        '  TitleFileName
        '  Iteration Tolerance
        '  Modified Fluid Data
        '  Overall PTF Tables
        '  Detailed Pump Data
        '  Detailed Valve Data
        '  Detailed Hex Data
        '  Balance Data
        '  Control Valves
        '  Relief Valves
        '  Check Valves
        '  Regular Valves
        '  Tank Summary Data
        '  Three-Way Valves
        'Results Options Section Options
        '  Wrap Headers
        '  Digits
        '  Exponential
        '  Column Alignment
        '  Magnitude Limit
        '  Output to Printer
        '  Output to File
        '  Auto Transfer
        '  Transfer Valve State
        '  Save Model


        Dim DataChangedFlag As Boolean
        ' Count is the number of entries recorded so far and the index of the newest one. Index 0
        ' of both arrays is never written here.
        Dim Index As Integer, Count As Integer
        Dim strData As String
        Dim FullBuildFlag As Boolean = False

        ' In EXE_Mode a statement that raises is skipped and the next one runs. A failed lookup or
        ' conversion can therefore leave a name recorded while its line keeps whatever that array
        ' slot held, or Nothing. Outside EXE_Mode the first error leaves the method with the
        ' arrays partly filled and mvarNumOutputLines unchanged.
        If EXE_Mode Then On Error Resume Next

        'Initialize the line count
        Count = 0

        'Check on disconnected flag, this is needed to
        '  synchronize the data.
        If COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            ' The scenario at index 1 in the scenario manager always has every setting written,
            ' whatever its parent data holds. A caller's ForceFullBuild or a set DisconnectedFlag
            ' has the same effect.
            FullBuildFlag = True
        ElseIf ForceFullBuild Then
            FullBuildFlag = True
        ElseIf DisconnectedFlag Then
            FullBuildFlag = True
        End If

        'initialize data changed variables
        DataChangedFlag = False
        'Check the Pipe Data Order and Units
        '  Check for any changes in the screen values for
        '  the pipe order and pipe units
        If ScenarioOutputData.NumPipeParamsUsed <> mvarParentOutputData.NumPipeParamsUsed _
                        Or FullBuildFlag Then
            ' The count test runs first, so the element loop below is reached only when both lists
            ' have the same length. Indexing the parent's DisplayOrderPipe over the scenario's
            ' range therefore stays within the parent's used entries.
            DataChangedFlag = True
        Else
            'Need to check entire data array to see if any differences exist
            '  between the scenario data array and the current data array
            For Index = 1 To ScenarioOutputData.NumPipeParamsUsed
                ' Entries are compared by position, so the same parameters in a new order count as
                ' a change. The first difference is enough, because any difference rewrites both
                ' lines in full.
                If ScenarioOutputData.DisplayOrderPipe(Index).ParamID _
                    <> mvarParentOutputData.DisplayOrderPipe(Index).ParamID Then
                    DataChangedFlag = True
                    Exit For
                ElseIf ScenarioOutputData.DisplayOrderPipe(Index).OutputDisplayUnits _
                    <> mvarParentOutputData.DisplayOrderPipe(Index).OutputDisplayUnits Then
                    DataChangedFlag = True
                    Exit For
                End If
            Next
        End If
        ' Order and Units are always written as a pair, even when only a unit differs, so the two
        ' lines always hold the whole list. Example: three used pipe parameters with IDs 4, 1 and
        ' 9 give the order line "4,1,9". The units line then lists each parameter's
        ' OutputDisplayUnits in the same three positions.
        If DataChangedFlag Then
            Count = Count + 1
            ' Both arrays are resized together so that names and lines stay paired by index. ReDim
            ' Preserve to Count also cuts off entries left above Count from an earlier run. Once
            ' anything is recorded, both arrays end with upper bound Count.
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Pipe Data Order"

            '  Add entries to the output data line array
            strData = ""
            ' With zero used parameters the loop does not run and an empty line is recorded. That
            ' happens when the parent has entries and the scenario has none, or in a full build.
            For Index = 1 To ScenarioOutputData.NumPipeParamsUsed
                ' A comma goes before every entry except the first, so the line has no leading or
                ' trailing comma.
                If Index > 1 Then strData = strData & ","
                strData = strData & ToSTR(ScenarioOutputData.DisplayOrderPipe(Index).ParamID)
            Next Index
            mvarOutputDataLine(Count) = strData
            '  Add entries to the output data name array
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Pipe Data Units"
            'Add entires to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumPipeParamsUsed
                If Index > 1 Then strData = strData & ","
                ' Units text is appended as it stands, without ToSTR, unlike the parameter IDs
                ' above.
                strData = strData & ScenarioOutputData.DisplayOrderPipe(Index).OutputDisplayUnits
            Next Index
            mvarOutputDataLine(Count) = strData
        End If

        'Check the Junction Data Order and Units
        '  Check for any changes in the screen values for
        '  the junction order and junction units
        DataChangedFlag = False
        ' Same rule as the pipe section: a count mismatch or a full build records both lines
        ' without comparing elements.
        If ScenarioOutputData.NumJctParamsUsed <> mvarParentOutputData.NumJctParamsUsed _
            Or FullBuildFlag Then
            DataChangedFlag = True
        Else
            'Need to check entire data array to see if any differences exist
            '  between the scenario data array and the current data array
            For Index = 1 To ScenarioOutputData.NumJctParamsUsed
                If ScenarioOutputData.DisplayOrderJct(Index).ParamID _
                    <> mvarParentOutputData.DisplayOrderJct(Index).ParamID Then
                    DataChangedFlag = True
                    Exit For
                ElseIf ScenarioOutputData.DisplayOrderJct(Index).OutputDisplayUnits _
                    <> mvarParentOutputData.DisplayOrderJct(Index).OutputDisplayUnits Then
                    DataChangedFlag = True
                    Exit For
                End If
            Next
        End If
        If DataChangedFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Junction Data Order"

            '  Add entries to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumJctParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ToSTR(ScenarioOutputData.DisplayOrderJct(Index).ParamID)
            Next Index
            mvarOutputDataLine(Count) = strData
            '  Add entries to the output data name array
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Junction Data Units"
            'Add entires to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumJctParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ScenarioOutputData.DisplayOrderJct(Index).OutputDisplayUnits
            Next Index
            mvarOutputDataLine(Count) = strData
        End If

        'Check the Pump Summary Data Order and Units
        '  Check for any changes in the screen values for
        '  the pump order and pump units
        DataChangedFlag = False
        If ScenarioOutputData.NumPumpSumParamsUsed <> mvarParentOutputData.NumPumpSumParamsUsed _
            Or FullBuildFlag Then
            DataChangedFlag = True
        Else
            'Need to check entire data array to see if any differences exist
            '  between the scenario data array and the current data array
            For Index = 1 To ScenarioOutputData.NumPumpSumParamsUsed
                If ScenarioOutputData.DisplayOrderPumpSum(Index).ParamID _
                    <> mvarParentOutputData.DisplayOrderPumpSum(Index).ParamID Then
                    DataChangedFlag = True
                    Exit For
                ElseIf ScenarioOutputData.DisplayOrderPumpSum(Index).OutputDisplayUnits _
                    <> mvarParentOutputData.DisplayOrderPumpSum(Index).OutputDisplayUnits Then
                    DataChangedFlag = True
                    Exit For
                End If
            Next
        End If
        If DataChangedFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Pump Summary Order"

            '  Add entries to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumPumpSumParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ToSTR(ScenarioOutputData.DisplayOrderPumpSum(Index).ParamID)
            Next Index
            mvarOutputDataLine(Count) = strData
            '  Add entries to the output data name array
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Pump Summary Units"
            'Add entires to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumPumpSumParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ScenarioOutputData.DisplayOrderPumpSum(Index).OutputDisplayUnits
            Next Index
            mvarOutputDataLine(Count) = strData
        End If

        'Check the Valve Summary Data Order and Units
        '  Check for any changes in the screen values for
        '  the valve order and valve units
        DataChangedFlag = False
        If ScenarioOutputData.NumValveSumParamsUsed <> mvarParentOutputData.NumValveSumParamsUsed _
            Or FullBuildFlag Then
            DataChangedFlag = True
        Else
            'Need to check entire data array to see if any differences exist
            '  between the scenario data array and the current data array
            For Index = 1 To ScenarioOutputData.NumValveSumParamsUsed
                If ScenarioOutputData.DisplayOrderValveSum(Index).ParamID _
                    <> mvarParentOutputData.DisplayOrderValveSum(Index).ParamID Then
                    DataChangedFlag = True
                    Exit For
                ElseIf ScenarioOutputData.DisplayOrderValveSum(Index).OutputDisplayUnits _
                    <> mvarParentOutputData.DisplayOrderValveSum(Index).OutputDisplayUnits Then
                    DataChangedFlag = True
                    Exit For
                End If
            Next
        End If
        If DataChangedFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Valve Summary Order"

            '  Add entries to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumValveSumParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ToSTR(ScenarioOutputData.DisplayOrderValveSum(Index).ParamID)
            Next Index
            mvarOutputDataLine(Count) = strData
            '  Add entries to the output data name array
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Valve Summary Units"
            'Add entires to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumValveSumParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ScenarioOutputData.DisplayOrderValveSum(Index).OutputDisplayUnits
            Next Index
            mvarOutputDataLine(Count) = strData
        End If

        'Check the Hex Summary Data Order and Units
        '  Check for any changes in the screen values for
        '  the hex order and hex units
        DataChangedFlag = False
        If ScenarioOutputData.NumHexSumParamsUsed <> mvarParentOutputData.NumHexSumParamsUsed _
            Or FullBuildFlag Then
            DataChangedFlag = True
        Else
            'Need to check entire data array to see if any differences exist
            '  between the scenario data array and the current data array
            For Index = 1 To ScenarioOutputData.NumHexSumParamsUsed
                If ScenarioOutputData.DisplayOrderHexSum(Index).ParamID _
                    <> mvarParentOutputData.DisplayOrderHexSum(Index).ParamID Then
                    DataChangedFlag = True
                    Exit For
                ElseIf ScenarioOutputData.DisplayOrderHexSum(Index).OutputDisplayUnits _
                    <> mvarParentOutputData.DisplayOrderHexSum(Index).OutputDisplayUnits Then
                    DataChangedFlag = True
                    Exit For
                End If
            Next
        End If
        If DataChangedFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Hex Summary Order"

            '  Add entries to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumHexSumParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ToSTR(ScenarioOutputData.DisplayOrderHexSum(Index).ParamID)
            Next Index
            mvarOutputDataLine(Count) = strData
            '  Add entries to the output data name array
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Hex Summary Units"
            'Add entires to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumHexSumParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ScenarioOutputData.DisplayOrderHexSum(Index).OutputDisplayUnits
            Next Index
            mvarOutputDataLine(Count) = strData
        End If

        'Check the Tank Summary Data Order and Units
        '  Check for any changes in the screen values for
        '  the tank order and tank units
        DataChangedFlag = False
        If ScenarioOutputData.NumTankSumParamsUsed <> mvarParentOutputData.NumTankSumParamsUsed _
            Or FullBuildFlag Then
            DataChangedFlag = True
        Else
            'Need to check entire data array to see if any differences exist
            '  between the scenario data array and the current data array
            For Index = 1 To ScenarioOutputData.NumTankSumParamsUsed
                If ScenarioOutputData.DisplayOrderTankSum(Index).ParamID _
                    <> mvarParentOutputData.DisplayOrderTankSum(Index).ParamID Then
                    DataChangedFlag = True
                    Exit For
                ElseIf ScenarioOutputData.DisplayOrderTankSum(Index).OutputDisplayUnits _
                    <> mvarParentOutputData.DisplayOrderTankSum(Index).OutputDisplayUnits Then
                    DataChangedFlag = True
                    Exit For
                End If
            Next
        End If
        If DataChangedFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Tank Summary Order"

            '  Add entries to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumTankSumParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ToSTR(ScenarioOutputData.DisplayOrderTankSum(Index).ParamID)
            Next Index
            mvarOutputDataLine(Count) = strData
            '  Add entries to the output data name array
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Tank Summary Units"
            'Add entires to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumTankSumParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ScenarioOutputData.DisplayOrderTankSum(Index).OutputDisplayUnits
            Next Index
            mvarOutputDataLine(Count) = strData
        End If

        'Check the Automated Sizing data order and units
        If IsAutomatedSizingUsedAny() Then
            'Check the Pipe Sizing Data Order and Units
            '  Check for any changes in the screen values for
            '  the pipe sizing order and pipe sizing units
            DataChangedFlag = False
            ' Pipe sizing is checked and written only when automated sizing is used somewhere.
            ' Otherwise these two lines are left out, even in a full build.
            If ScenarioOutputData.NumPipeOptParamsUsed <> mvarParentOutputData.NumPipeOptParamsUsed _
                Or FullBuildFlag Then
                DataChangedFlag = True
            Else
                'Need to check entire data array to see if any differences exist
                '  between the scenario data array and the current data array
                For Index = 1 To ScenarioOutputData.NumPipeOptParamsUsed
                    If ScenarioOutputData.DisplayOrderPipeOpt(Index).ParamID _
                        <> mvarParentOutputData.DisplayOrderPipeOpt(Index).ParamID Then
                        DataChangedFlag = True
                        Exit For
                    ElseIf ScenarioOutputData.DisplayOrderPipeOpt(Index).OutputDisplayUnits _
                        <> mvarParentOutputData.DisplayOrderPipeOpt(Index).OutputDisplayUnits Then
                        DataChangedFlag = True
                        Exit For
                    End If
                Next
            End If
            If DataChangedFlag Then
                Count = Count + 1
                ReDim Preserve mvarOutputDataName(Count)
                ReDim Preserve mvarOutputDataLine(Count)
                mvarOutputDataName(Count) = "Pipe Sizing Order"
                '  Add entries to the output data line array
                strData = ""
                For Index = 1 To ScenarioOutputData.NumPipeOptParamsUsed
                    If Index > 1 Then strData = strData & ","
                    strData = strData & ToSTR(ScenarioOutputData.DisplayOrderPipeOpt(Index).ParamID)
                Next Index
                mvarOutputDataLine(Count) = strData
                '  Add entries to the output data name array
                Count = Count + 1
                ReDim Preserve mvarOutputDataName(Count)
                ReDim Preserve mvarOutputDataLine(Count)
                mvarOutputDataName(Count) = "Pipe Sizing Units"
                'Add entires to the output data line array
                strData = ""
                For Index = 1 To ScenarioOutputData.NumPipeOptParamsUsed
                    If Index > 1 Then strData = strData & ","
                    strData = strData & ScenarioOutputData.DisplayOrderPipeOpt(Index).OutputDisplayUnits
                Next Index
                mvarOutputDataLine(Count) = strData
            End If
        End If '' End of 'If IsAutomatedSizingUsedAny() Then


        'Check the Pipe Heat Transfer Data Order and Units
        '  Check for any changes in the screen values for
        '  the pipe heat transfer order and units
        DataChangedFlag = False
        ' Same rule as the pipe section, applied to the heat transfer list.
        If ScenarioOutputData.NumPipeHTParamsUsed <> mvarParentOutputData.NumPipeHTParamsUsed _
            Or FullBuildFlag Then
            DataChangedFlag = True
        Else
            'Need to check entire data array to see if any differences exist
            '  between the scenario data array and the current data array
            For Index = 1 To ScenarioOutputData.NumPipeHTParamsUsed
                If ScenarioOutputData.DisplayOrderPipeHT(Index).ParamID _
                    <> mvarParentOutputData.DisplayOrderPipeHT(Index).ParamID Then
                    DataChangedFlag = True
                    Exit For
                ElseIf ScenarioOutputData.DisplayOrderPipeHT(Index).OutputDisplayUnits _
                    <> mvarParentOutputData.DisplayOrderPipeHT(Index).OutputDisplayUnits Then
                    DataChangedFlag = True
                    Exit For
                End If
            Next
        End If
        If DataChangedFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Pipe HT Data Order"

            '  Add entries to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumPipeHTParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ToSTR(ScenarioOutputData.DisplayOrderPipeHT(Index).ParamID)
            Next Index
            mvarOutputDataLine(Count) = strData
            '  Add entries to the output data name array
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Pipe HT Data Units"
            'Add entires to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumPipeHTParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ScenarioOutputData.DisplayOrderPipeHT(Index).OutputDisplayUnits
            Next Index
            mvarOutputDataLine(Count) = strData
        End If

        'Check the Cost Report Data Order and Units
        '  Check for any changes in the screen values for
        '  the cost report order and cost report units
        DataChangedFlag = False
        If ScenarioOutputData.NumCostReportParamsUsed <> mvarParentOutputData.NumCostReportParamsUsed _
            Or FullBuildFlag Then
            DataChangedFlag = True
        Else
            'Need to check entire data array to see if any differences exist
            '  between the scenario data array and the current data array
            For Index = 1 To ScenarioOutputData.NumCostReportParamsUsed
                If ScenarioOutputData.DisplayOrderCostReport(Index).ParamID _
                    <> mvarParentOutputData.DisplayOrderCostReport(Index).ParamID Then
                    DataChangedFlag = True
                    Exit For
                ElseIf ScenarioOutputData.DisplayOrderCostReport(Index).OutputDisplayUnits _
                    <> mvarParentOutputData.DisplayOrderCostReport(Index).OutputDisplayUnits Then
                    DataChangedFlag = True
                    Exit For
                End If
            Next
        End If
        If DataChangedFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Cost Report Order"

            '  Add entries to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumCostReportParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ToSTR(ScenarioOutputData.DisplayOrderCostReport(Index).ParamID)
            Next Index
            mvarOutputDataLine(Count) = strData
            '  Add entries to the output data name array
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Cost Report Units"
            'Add entires to the output data line array
            strData = ""
            For Index = 1 To ScenarioOutputData.NumCostReportParamsUsed
                If Index > 1 Then strData = strData & ","
                strData = strData & ScenarioOutputData.DisplayOrderCostReport(Index).OutputDisplayUnits
            Next Index
            mvarOutputDataLine(Count) = strData
        End If

        'Show Optimized Only
        If ScenarioOutputData.ShowOptOnly <> mvarParentOutputData.ShowOptOnly _
            Or FullBuildFlag Then
            ' Each single-value setting from here on gets its own entry holding only the
            ' scenario's value. It is written when the value differs from the parent's or when a
            ' full build applies.
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Show Optimized Only"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.ShowOptOnly)
        End If

        'Highlight Optimized
        If ScenarioOutputData.HighlightOpt <> mvarParentOutputData.HighlightOpt _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Highlight Optimized"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.HighlightOpt)
        End If

        'Dont Show Zero Cost
        If ScenarioOutputData.DontShowZeroCost <> mvarParentOutputData.DontShowZeroCost _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Dont Show Zero Cost"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.DontShowZeroCost)
        End If

        'Group Pipe Costs
        If ScenarioOutputData.GroupPipeCosts <> mvarParentOutputData.GroupPipeCosts _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Group Pipe Costs"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.GroupPipeCosts)
        End If


        'Show Subtotals Only
        If ScenarioOutputData.ShowSubTotalsOnly <> mvarParentOutputData.ShowSubTotalsOnly _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Show Subtotals Only"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.ShowSubTotalsOnly)
        End If

        'UnitsStyle
        If ScenarioOutputData.UnitStyle <> mvarParentOutputData.UnitStyle _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Unit Style"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.UnitStyle)
        End If

        'SubtotalNumDecimal
        If ScenarioOutputData.SubtotalNumDecimal <> mvarParentOutputData.SubtotalNumDecimal _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "SubtotalNumDecimal"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.SubtotalNumDecimal)
        End If

        'ItemsNumDecimal
        If ScenarioOutputData.ItemsNumDecimal <> mvarParentOutputData.ItemsNumDecimal _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "ItemsNumDecimal"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.ItemsNumDecimal)
        End If

        '***General Options Section
        'TitleFileName
        If ScenarioOutputData.TitleFileName <> mvarParentOutputData.TitleFileName _
            Or FullBuildFlag Then
            ' The General section packs fifteen settings into one comma-separated line, and each
            ' setting is known only by its position. The order is TitleFileName, IterToler,
            ' ModFluid, OverallPTF, PumpDetail, ValveDetail, HexDetail, BalanceDetail,
            ' ShowControlValves, ShowReliefValves, ShowCheckValves, ShowRegularValves,
            ' DetailedOptControls, TankDetail, ShowThreeWayValves. An unchanged setting leaves its
            ' field empty but keeps its comma, so the line always has fourteen commas. Example: if
            ' only ModFluid changed, the line is ",," then the ModFluid value, then twelve more
            ' commas.
            strData = ToSTR(ScenarioOutputData.TitleFileName)
        Else
            ' The first field never gets a leading comma. Every later field adds one whether or
            ' not it carries a value, which keeps the positions fixed.
            strData = ""
        End If

        'Iteration Tolerance
        If ScenarioOutputData.IterToler <> mvarParentOutputData.IterToler _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.IterToler)
        Else
            strData = strData & ","
        End If

        'Modified Fluid Data
        If ScenarioOutputData.ModFluid <> mvarParentOutputData.ModFluid _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.ModFluid)
        Else
            strData = strData & ","
        End If

        'Overall PTF Tables
        If ScenarioOutputData.OverallPTF <> mvarParentOutputData.OverallPTF _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.OverallPTF)
        Else
            strData = strData & ","
        End If

        'Detailed Pump Data
        If ScenarioOutputData.PumpDetail <> mvarParentOutputData.PumpDetail _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.PumpDetail)
        Else
            strData = strData & ","
        End If

        'Detailed Valve Data
        If ScenarioOutputData.ValveDetail <> mvarParentOutputData.ValveDetail _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.ValveDetail)
        Else
            strData = strData & ","
        End If

        'Detailed Hex Data
        If ScenarioOutputData.HexDetail <> mvarParentOutputData.HexDetail _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.HexDetail)
        Else
            strData = strData & ","
        End If

        'Balance Data
        If ScenarioOutputData.BalanceDetail <> mvarParentOutputData.BalanceDetail _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.BalanceDetail)
        Else
            strData = strData & ","
        End If

        'Control Valves
        If ScenarioOutputData.ShowControlValves <> mvarParentOutputData.ShowControlValves _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.ShowControlValves)
        Else
            strData = strData & ","
        End If

        'Relief Valves
        If ScenarioOutputData.ShowReliefValves <> mvarParentOutputData.ShowReliefValves _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.ShowReliefValves)
        Else
            strData = strData & ","
        End If

        'Check Valves
        If ScenarioOutputData.ShowCheckValves <> mvarParentOutputData.ShowCheckValves _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.ShowCheckValves)
        Else
            strData = strData & ","
        End If

        'Regular Valves
        If ScenarioOutputData.ShowRegularValves <> mvarParentOutputData.ShowRegularValves _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.ShowRegularValves)
        Else
            strData = strData & ","
        End If

        'detailed cost report
        If ScenarioOutputData.DetailedOptControls <> mvarParentOutputData.DetailedOptControls _
            Or FullBuildFlag Then
            ' DetailedOptControls is field thirteen, between Regular Valves and Tank Summary.
            ' Inserting or reordering a field here shifts the meaning of every field after it.
            strData = strData & "," & ToSTR(ScenarioOutputData.DetailedOptControls)
        Else
            strData = strData & ","
        End If

        'Tank Summary Data
        If ScenarioOutputData.TankDetail <> mvarParentOutputData.TankDetail _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.TankDetail)
        Else
            strData = strData & ","
        End If

        'Three-Way Valves
        If ScenarioOutputData.ShowThreeWayValves <> mvarParentOutputData.ShowThreeWayValves _
            Or FullBuildFlag Then
            strData = strData & "," & ToSTR(ScenarioOutputData.ShowThreeWayValves)
        Else
            strData = strData & ","
        End If

        ' The packed line and 1 are passed to AreAllFieldsNull, and the General Section Options
        ' entry is recorded only when that call returns False.
        If Not AreAllFieldsNull(strData, 1) Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "General Section Options"

            mvarOutputDataLine(Count) = strData
        End If

        'Wrap Headers
        If ScenarioOutputData.WrapHeaders <> mvarParentOutputData.WrapHeaders _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Wrap Headers"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.WrapHeaders)
        End If

        'Digits
        If ScenarioOutputData.Digits <> mvarParentOutputData.Digits _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Digits"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.Digits)
        End If

        'Use Exponential
        If ScenarioOutputData.Exponential <> mvarParentOutputData.Exponential _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Use Exponential"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.Exponential)
        End If

        'Column Alignment
        If ScenarioOutputData.DecAlign <> mvarParentOutputData.DecAlign _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Column Alignment"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.DecAlign)
        End If

        'Magnitude Limit
        If ScenarioOutputData.Limit <> mvarParentOutputData.Limit _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Magnitude Limit"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.Limit)
        End If

        'Output To Printer
        If ScenarioOutputData.OutputToPrinter <> mvarParentOutputData.OutputToPrinter _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Output To Printer"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.OutputToPrinter)
        End If

        'Output To File
        If ScenarioOutputData.OutputToFile <> mvarParentOutputData.OutputToFile _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Output To File"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.OutputToFile)
        End If

        'Autotransfer
        If ScenarioOutputData.AutoTransfer <> mvarParentOutputData.AutoTransfer _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Auto Transfer Results"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.AutoTransfer)
        End If

        'Transfer Valve State
        If ScenarioOutputData.XferValveState <> mvarParentOutputData.XferValveState _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Transfer Valve State"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.XferValveState)
        End If

        'Save Model
        If ScenarioOutputData.SaveModel <> mvarParentOutputData.SaveModel _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Save Model After Transfer"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.SaveModel)
        End If

        'Title for the analysis
        If ScenarioOutputData.Title <> mvarParentOutputData.Title _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Analysis Title"

            ' Title and TimeFormat are stored unchanged. Only the analysis reference goes through
            ' RemoveNotesCRLF before it is saved.
            mvarOutputDataLine(Count) = ScenarioOutputData.Title
        End If

        'Output Reference for the analysis
        If ScenarioOutputData.OutputReference <> mvarParentOutputData.OutputReference _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "Analysis Reference"

            mvarOutputDataLine(Count) = RemoveNotesCRLF(ScenarioOutputData.OutputReference, "", True)
        End If


        'TimeFormat
        If ScenarioOutputData.TimeFormat <> mvarParentOutputData.TimeFormat _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "TimeFormat"

            mvarOutputDataLine(Count) = ScenarioOutputData.TimeFormat
        End If

        'Reserve colors parameters for Design Alerts 
        'DesignAlertReverseColors 
        If ScenarioOutputData.DesignAlertReverseColors <> mvarParentOutputData.DesignAlertReverseColors _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "DAReverseColors"

            ' The Boolean is turned into its text form ("True" or "False") and parsed back with
            ' CBool. CommonNumbers.CBooleanWrite then formats it for saving.
            mvarOutputDataLine(Count) = CommonNumbers.CBooleanWrite(CBool(ScenarioOutputData.DesignAlertReverseColors.ToString()))
        End If

        'DesignAlertBackColor 
        If ScenarioOutputData.DesignAlertBackColor <> mvarParentOutputData.DesignAlertBackColor _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "DABackColor"

            ' ColorTranslator.ToOle drops the alpha channel and packs red, green and blue into one
            ' integer with red in the lowest byte. For example, pure red gives 255 and pure blue
            ' gives 16711680. System colours such as those from SystemColors are written as their
            ' system colour code instead of RGB. The comparison above uses Color equality, which
            ' also checks how the colour was created. A named colour and the same ARGB value made
            ' with FromArgb therefore count as different and get recorded.
            mvarOutputDataLine(Count) = ToSTR(System.Drawing.ColorTranslator.ToOle(ScenarioOutputData.DesignAlertBackColor))
        End If

        'DesignAlertForeColor 
        If ScenarioOutputData.DesignAlertForeColor <> mvarParentOutputData.DesignAlertForeColor _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "DAForeColor"

            ' Same OLE integer form as DABackColor, so the alpha channel is not saved.
            mvarOutputDataLine(Count) = ToSTR(System.Drawing.ColorTranslator.ToOle(ScenarioOutputData.DesignAlertForeColor))
        End If

        'GridHeaderColor 
        If ScenarioOutputData.HeaderColor <> mvarParentOutputData.HeaderColor _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "GridHeaderColor"

            mvarOutputDataLine(Count) = ToSTR(System.Drawing.ColorTranslator.ToOle(ScenarioOutputData.HeaderColor))
        End If

        'GridFixedColumnColor 
        If ScenarioOutputData.FixedColColor <> mvarParentOutputData.FixedColColor _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "GridFixedColumnColor"

            mvarOutputDataLine(Count) = ToSTR(System.Drawing.ColorTranslator.ToOle(ScenarioOutputData.FixedColColor))
        End If


        'ShowGridsBW 
        If ScenarioOutputData.ShowGridsBW <> mvarParentOutputData.ShowGridsBW _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "ShowGridsBW"

            ' CBool has to parse whatever ToSTR returns for ShowGridsBW. A text it cannot read
            ' raises an error, and in EXE_Mode that skips this assignment.
            mvarOutputDataLine(Count) = CommonNumbers.CBooleanWrite(CBool(ToSTR(ScenarioOutputData.ShowGridsBW)))
        End If


        'ShowResultsDiagCol  
        If ScenarioOutputData.ShowResultsDiagCol <> mvarParentOutputData.ShowResultsDiagCol _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "ShowResultsDiagCol"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.ShowResultsDiagCol)
        End If

        'Checks the EPS Jct Delta
        Dim bNotEqual As Boolean = False
        ' Junction deltas are compared with the parent without looking at FullBuildFlag. Even in a
        ' full build these lines are written only when the two delta lists actually differ.
        If Me.NumParentJctDeltas <> Me.NumScenarioJctDeltas Then
            bNotEqual = True
        Else
            ' The lists are compared by position on all four fields, so the same deltas in a
            ' different order count as a change. The current entry's four checks all run before
            ' the loop exits.
            For b = 1 To Me.NumScenarioJctDeltas
                If Me.ScenarioJctDeltas(b).DeltaType <> Me.ParentJctDeltas(b).DeltaType Then bNotEqual = True
                If Me.ScenarioJctDeltas(b).JctDeltaUnits <> Me.ParentJctDeltas(b).JctDeltaUnits Then bNotEqual = True
                If Me.ScenarioJctDeltas(b).DownJct <> Me.ParentJctDeltas(b).DownJct Then bNotEqual = True
                If Me.ScenarioJctDeltas(b).UpJct <> Me.ParentJctDeltas(b).UpJct Then bNotEqual = True
                If bNotEqual Then Exit For
            Next b
        End If
        If bNotEqual Then
            ' Five entries are written together: the delta count, then the type, units, upstream
            ' and downstream lists. Each list has one entry per delta, in the same order.
            Count = Count + 1 : ReDim Preserve mvarOutputDataName(Count) : ReDim Preserve mvarOutputDataLine(Count) : mvarOutputDataName(Count) = "Num Jct Deltas" : mvarOutputDataLine(Count) = ToSTR(NumScenarioJctDeltas)
            'Add entries to the output data line array
            Count = Count + 1 : ReDim Preserve mvarOutputDataName(Count) : ReDim Preserve mvarOutputDataLine(Count) : mvarOutputDataName(Count) = "Jct Delta Type" : strData = ""
            ' Joins the first N-1 entries, each followed by a comma, then appends the last entry
            ' after the loop through Index. On exit the For loop leaves Index at N. Example: with
            ' N = 3 the loop runs for 1 and 2, Index ends at 3, and the line reads "a,b,c". With N
            ' = 1 the loop body never runs and Index stays at 1, so the line holds the single
            ' entry with no comma.
            For Index = 1 To Me.NumScenarioJctDeltas - 1
                strData = strData & ScenarioJctDeltas(Index).DeltaType & ","
            Next
            If Me.NumScenarioJctDeltas > 0 Then strData = strData & ScenarioJctDeltas(Index).DeltaType
            mvarOutputDataLine(Count) = strData

            'Add entires to the output data line array
            Count = Count + 1 : ReDim Preserve mvarOutputDataName(Count) : ReDim Preserve mvarOutputDataLine(Count) : mvarOutputDataName(Count) = "Jct Delta Units" : strData = ""
            ' Same join as the type line: Index again ends at N, and the statement after the loop
            ' needs that value.
            For Index = 1 To Me.NumScenarioJctDeltas - 1
                strData = strData & ScenarioJctDeltas(Index).JctDeltaUnits & ","
            Next
            If Me.NumScenarioJctDeltas > 0 Then strData = strData & ScenarioJctDeltas(Index).JctDeltaUnits
            mvarOutputDataLine(Count) = strData

            'Add entires to the output data line array
            Count = Count + 1 : ReDim Preserve mvarOutputDataName(Count) : ReDim Preserve mvarOutputDataLine(Count) : mvarOutputDataName(Count) = "Jct Delta Upstream" : strData = ""
            For Index = 1 To Me.NumScenarioJctDeltas - 1
                strData = strData & ScenarioJctDeltas(Index).UpJct & ","
            Next
            If Me.NumScenarioJctDeltas > 0 Then strData = strData & ScenarioJctDeltas(Index).UpJct
            mvarOutputDataLine(Count) = strData

            'Add entires to the output data line array
            Count = Count + 1 : ReDim Preserve mvarOutputDataName(Count) : ReDim Preserve mvarOutputDataLine(Count) : mvarOutputDataName(Count) = "Jct Delta Downstream" : strData = ""
            For Index = 1 To Me.NumScenarioJctDeltas - 1
                strData = strData & ScenarioJctDeltas(Index).DownJct & ","
            Next
            If Me.NumScenarioJctDeltas > 0 Then strData = strData & ScenarioJctDeltas(Index).DownJct
            mvarOutputDataLine(Count) = strData
        End If

        ' Entries are appended in the order of the checks in this method, so moving a block
        ' changes the position of its lines in the list.
        If ScenarioOutputData.MultiScenDisplay <> mvarParentOutputData.MultiScenDisplay _
            Or FullBuildFlag Then
            Count = Count + 1
            ReDim Preserve mvarOutputDataName(Count)
            ReDim Preserve mvarOutputDataLine(Count)
            mvarOutputDataName(Count) = "MultiScenOutput"

            mvarOutputDataLine(Count) = ToSTR(ScenarioOutputData.MultiScenDisplay)
        End If

        'Set the total number of data lines required
        mvarNumOutputLines = Count

    End Sub

End Class
