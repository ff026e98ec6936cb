' Reads the output-display preferences for one scenario from keyed input lines into an OutputStyle
' record. Nine result tables (pipe, junction, pump, valve, heat exchanger, tank, pipe sizing, pipe
' heat transfer, cost report) are each read the same way. An order line of parameter IDs is paired
' with a units line. Together they build a 1-based display-order array, which is trimmed to the
' IDs kept and passed to SetOutputParamDisplayStatus with the matching global parameter table.
' When a table's order line is absent and ScenarioIndex is -1, that table's defaults are loaded
' instead. After the tables come scalar flags, the packed "General Section Options" integers, grid
' colours and text fields. GetInputLine locates each key and reports through Ptr2 whether it was
' found.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Arrow.Globals
Imports Arrow.Common
Imports Arrow.DBIO

Partial Module IOFILES

    ''' <summary>
    ''' LocalOutputUDT is filled in place, and only the fields whose key is found are overwritten,
    ''' so the caller's existing values act as fallbacks. ErrLocation is reset here and then passed
    ''' to every GetInputLine and GetIntArray call.
    ''' </summary>
    Public Sub BuildOutputData(ByRef ScenarioIndex As Integer, ByRef LocalOutputUDT As OutputStyle, ByRef ErrLocation As String)
        ' In EXE mode, a runtime error in any step skips to the next statement rather than
        ' aborting the load. Outside EXE mode, errors propagate to the caller.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        Dim InLine As String
        Dim Ptr2 As Integer

        Dim NextStr2 As String
        Dim TempStr As String
        Dim Ptr As Integer
        Dim SepSave As Integer
        Dim NumStrings As Integer
        Dim Loc As Integer
        Dim i As Integer
        Dim pnum As Integer
        Dim count As Integer
        Dim Flag As Integer
        Dim NumData As Integer
        ' Slots 1 to 15 carry the general-section option values through GetIntArray; slot 0 is not
        ' used.
        Dim [ParamArray](15) As Integer

        Flag = False
        SepSave = False
        Ptr2 = 0
        ' ErrLocation starts empty so that a value left over from an earlier call is not reported
        ' for this one.
        ErrLocation = ""
        count = 0

        ' Pipe order
        Call GetInputLine("Pipe Data Order", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        ' A positive Ptr2 is taken to mean the key was found. Otherwise control falls to the
        ' ElseIf, which loads defaults only for ScenarioIndex -1 and leaves the record untouched
        ' for any other index.
        If Ptr2 > 0 Then
            ' Pipe units
            Call GetInputLine("Pipe Data Units", Ptr2, NextStr2, ErrLocation)
            If Ptr2 = 0 And Flag Then Exit Sub

            ' If the order line exists but its units line does not, this block is skipped and
            ' count stays 0. The pipe list is then trimmed to no used entries below.
            If Ptr2 > 0 Then

                ' These cursors must be reset for each table. Ptr walks the order line and NumData
                ' walks the units line, both from position 1, and NumStrings is the loop's stop
                ' signal.
                NumStrings = 0
                Ptr = 1
                Loc = 0
                NumData = 1

                ' The array is sized to the 167 known pipe parameters up front, so growth inside
                ' the loop is only needed if more than 167 IDs are accepted.
                ReDim LocalOutputUDT.DisplayOrderPipe(167)

                ' This first ID is read before the loop so that the Do Until test sees whether the
                ' order line held anything at all.
                Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)

                ' The loop runs while NumStrings is zero and stops once GetIntegerData leaves it
                ' nonzero after reading past the last ID.
                Do Until NumStrings

                    ' One units token is read for every ID read, accepted or not, so the two lines
                    ' stay aligned position by position. For example, order "3,7" with units
                    ' "ft,psi" pairs 3 with ft and 7 with psi.
                    Call GetStringData(NextStr2, NumData, SepSave, TempStr, Loc, True)

                    ' An ID is kept only when GetStringData leaves Loc at zero and the ID lies
                    ' within 1 to 167. Any other ID still consumes its units token but adds no
                    ' entry.
                    If Loc = 0 And pnum > 0 And pnum <= 167 Then

                        ' A parameter whose global DisplayStatus is negative is skipped, so it
                        ' never enters the display order even if the file lists it.
                        If PipeOutputParams(pnum).DisplayStatus >= 0 Then

                            ' count is incremented before use, so entries occupy indices 1 through
                            ' count and index 0 is left unused.
                            count = count + 1

                            ' This only grows the array when more than 167 IDs pass the checks,
                            ' since the initial ReDim already covers indices up to 167.
                            If count > 167 Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderPipe(count)
                            End If

                            With LocalOutputUDT.DisplayOrderPipe(count)
                                .ParamID = pnum
                                .OutputDisplayUnits = TempStr
                                ' GridColumn is set to 0 for every new entry; no column position
                                ' is taken from the input here.
                                .GridColumn = 0
                            End With
                        End If
                    End If

                    ' The next ID is read at the bottom of the loop so the Do Until test sees the
                    ' stop signal before a units token is consumed for it.
                    Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)

                Loop

            End If

            ' This trims the array to upper bound count. Three accepted IDs give bounds 0 to 3;
            ' zero accepted IDs leave a single unused slot 0.
            ReDim Preserve LocalOutputUDT.DisplayOrderPipe(count)
            ' The stored count matches the last filled index, so consumers can loop from 1 to
            ' NumPipeParamsUsed.
            LocalOutputUDT.NumPipeParamsUsed = count
            ' The global pipe parameter table, its size of 167, and the new order array with its
            ' count go to SetOutputParamDisplayStatus. This happens only after the array is final.
            Call SetOutputParamDisplayStatus(PipeOutputParams, 167, LocalOutputUDT.DisplayOrderPipe, LocalOutputUDT.NumPipeParamsUsed)

        ElseIf ScenarioIndex = -1 Then 'Set Defaults

            ' Defaults are loaded for the pipe table only when no order line was found and
            ' ScenarioIndex is -1.
            Call LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypePipe, True)

        End If

        ' Junction order
        count = 0
        Call GetInputLine("Junction Data Order", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then
            ' junction units
            Call GetInputLine("Junction Data Units", Ptr2, NextStr2, ErrLocation)
            If Ptr2 = 0 And Flag Then Exit Sub

            ' As with pipes, a missing units line leaves the junction list empty once it is
            ' trimmed below.
            If Ptr2 > 0 Then

                NumStrings = 0
                Ptr = 1
                Loc = 0
                NumData = 1

                ' The junction table has 66 known parameters, so IDs are accepted in the range 1
                ' to 66 and the initial size matches.
                ReDim LocalOutputUDT.DisplayOrderJct(66)

                Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)

                Do Until NumStrings

                    ' Units are read once per junction ID, whether or not the ID is kept, so both
                    ' lines advance together.
                    Call GetStringData(NextStr2, NumData, SepSave, TempStr, Loc, True)

                    If Loc = 0 And pnum > 0 And pnum <= 66 Then

                        If JctOutputParams(pnum).DisplayStatus >= 0 Then

                            count = count + 1

                            If count > 66 Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderJct(count)
                            End If

                            With LocalOutputUDT.DisplayOrderJct(count)
                                .ParamID = pnum
                                .OutputDisplayUnits = TempStr
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)
                Loop

            End If

            ' The junction list is trimmed to count, and NumJctParamsUsed below records the same
            ' figure.
            ReDim Preserve LocalOutputUDT.DisplayOrderJct(count)
            LocalOutputUDT.NumJctParamsUsed = count
            Call SetOutputParamDisplayStatus(JctOutputParams, 66, LocalOutputUDT.DisplayOrderJct, LocalOutputUDT.NumJctParamsUsed)

        ElseIf ScenarioIndex = -1 Then 'Set Defaults

            ' Junction defaults load only on the no-order-line path with ScenarioIndex -1.
            Call LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypeJct, True)

        End If

        ' Pump Summary order 
        count = 0
        Call GetInputLine("Pump Summary Order", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then
            ' Pump Summary order units
            Call GetInputLine("Pump Summary Units", Ptr2, NextStr2, ErrLocation)
            If Ptr2 = 0 And Flag Then Exit Sub

            If Ptr2 > 0 Then

                NumStrings = 0
                Ptr = 1
                Loc = 0
                NumData = 1

                ' The pump summary table has 46 known parameters, which sets both the initial size
                ' and the accepted ID range.
                ReDim LocalOutputUDT.DisplayOrderPumpSum(46)

                Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)

                Do Until NumStrings

                    Call GetStringData(NextStr2, NumData, SepSave, TempStr, Loc, True)

                    If Loc = 0 And pnum > 0 And pnum <= 46 Then

                        If PumpSumOutputParams(pnum).DisplayStatus >= 0 Then

                            count = count + 1

                            If count > 46 Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderPumpSum(count)
                            End If

                            With LocalOutputUDT.DisplayOrderPumpSum(count)
                                .ParamID = pnum
                                .OutputDisplayUnits = TempStr
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)
                Loop

            End If

            ReDim Preserve LocalOutputUDT.DisplayOrderPumpSum(count)
            LocalOutputUDT.NumPumpSumParamsUsed = count
            ' The pump summary status update uses the 46-entry PumpSumOutputParams table, matching
            ' the range check above.
            Call SetOutputParamDisplayStatus(PumpSumOutputParams, 46, LocalOutputUDT.DisplayOrderPumpSum, LocalOutputUDT.NumPumpSumParamsUsed)

        ElseIf ScenarioIndex = -1 Then 'Set Defaults
            Call LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypePumpSummary, True)
        End If

        ' Valve Summary order 
        count = 0
        Call GetInputLine("Valve Summary Order", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then
            ' Valve Summary order units
            Call GetInputLine("Valve Summary Units", Ptr2, NextStr2, ErrLocation)
            If Ptr2 = 0 And Flag Then Exit Sub

            If Ptr2 > 0 Then

                NumStrings = 0
                Ptr = 1
                Loc = 0
                NumData = 1

                ' The valve summary table has 24 known parameters, so IDs outside 1 to 24 are
                ' passed over.
                ReDim LocalOutputUDT.DisplayOrderValveSum(24)

                Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)

                Do Until NumStrings

                    Call GetStringData(NextStr2, NumData, SepSave, TempStr, Loc, True)

                    If Loc = 0 And pnum > 0 And pnum <= 24 Then

                        If ValveSumOutputParams(pnum).DisplayStatus >= 0 Then

                            count = count + 1

                            If count > 24 Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderValveSum(count)
                            End If

                            With LocalOutputUDT.DisplayOrderValveSum(count)
                                .ParamID = pnum
                                .OutputDisplayUnits = TempStr
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)
                Loop

            End If

            ReDim Preserve LocalOutputUDT.DisplayOrderValveSum(count)
            LocalOutputUDT.NumValveSumParamsUsed = count
            Call SetOutputParamDisplayStatus(ValveSumOutputParams, 24, LocalOutputUDT.DisplayOrderValveSum, LocalOutputUDT.NumValveSumParamsUsed)

        ElseIf ScenarioIndex = -1 Then 'Set Defaults
            Call LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypeValveSummary, True)
        End If

        ' HexSummary order 
        count = 0
        Call GetInputLine("Hex Summary Order", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then
            ' HexSummary order units
            Call GetInputLine("Hex Summary Units", Ptr2, NextStr2, ErrLocation)
            If Ptr2 = 0 And Flag Then Exit Sub

            If Ptr2 > 0 Then

                NumStrings = 0
                Ptr = 1
                Loc = 0
                NumData = 1

                ' The heat exchanger summary table has 22 known parameters and is sized and
                ' range-checked to match.
                ReDim LocalOutputUDT.DisplayOrderHexSum(22)

                Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)

                Do Until NumStrings

                    Call GetStringData(NextStr2, NumData, SepSave, TempStr, Loc, True)

                    If Loc = 0 And pnum > 0 And pnum <= 22 Then

                        If HexSumOutputParams(pnum).DisplayStatus >= 0 Then

                            count = count + 1

                            If count > 22 Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderHexSum(count)
                            End If

                            With LocalOutputUDT.DisplayOrderHexSum(count)
                                .ParamID = pnum
                                .OutputDisplayUnits = TempStr
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)
                Loop

            End If

            ReDim Preserve LocalOutputUDT.DisplayOrderHexSum(count)
            LocalOutputUDT.NumHexSumParamsUsed = count
            Call SetOutputParamDisplayStatus(HexSumOutputParams, 22, LocalOutputUDT.DisplayOrderHexSum, LocalOutputUDT.NumHexSumParamsUsed)

        ElseIf ScenarioIndex = -1 Then 'Set Defaults
            Call LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypeHexSummary, True)
        End If

        ' TankSummary order 
        count = 0
        Call GetInputLine("Tank Summary Order", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then
            ' TankSummary order units
            Call GetInputLine("Tank Summary Units", Ptr2, NextStr2, ErrLocation)
            If Ptr2 = 0 And Flag Then Exit Sub

            If Ptr2 > 0 Then

                NumStrings = 0
                Ptr = 1
                Loc = 0
                NumData = 1

                ' The tank summary table has 14 known parameters. An order line such as "2,15"
                ' keeps ID 2 and drops 15, though 15 still consumes its units token.
                ReDim LocalOutputUDT.DisplayOrderTankSum(14)

                Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)

                Do Until NumStrings

                    Call GetStringData(NextStr2, NumData, SepSave, TempStr, Loc, True)

                    If Loc = 0 And pnum > 0 And pnum <= 14 Then

                        If TankSumOutputParams(pnum).DisplayStatus >= 0 Then

                            count = count + 1

                            If count > 14 Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderTankSum(count)
                            End If

                            With LocalOutputUDT.DisplayOrderTankSum(count)
                                .ParamID = pnum
                                .OutputDisplayUnits = TempStr
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)
                Loop

            End If

            ReDim Preserve LocalOutputUDT.DisplayOrderTankSum(count)
            LocalOutputUDT.NumTankSumParamsUsed = count
            Call SetOutputParamDisplayStatus(TankSumOutputParams, 14, LocalOutputUDT.DisplayOrderTankSum, LocalOutputUDT.NumTankSumParamsUsed)

        ElseIf ScenarioIndex = -1 Then 'Set Defaults
            Call LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypeTankSummary, True)
        End If

        ' Pipe Opt order
        count = 0
        Call GetInputLine("Pipe Sizing Order", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then
            ' Pipe Opt units
            Call GetInputLine("Pipe Sizing Units", Ptr2, NextStr2, ErrLocation)
            If Ptr2 = 0 And Flag Then Exit Sub

            If Ptr2 > 0 Then

                NumStrings = 0
                Ptr = 1
                Loc = 0
                NumData = 1

                ' The pipe sizing table has 16 known parameters, used for both the initial size
                ' and the ID range.
                ReDim LocalOutputUDT.DisplayOrderPipeOpt(16)

                Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)

                Do Until NumStrings

                    Call GetStringData(NextStr2, NumData, SepSave, TempStr, Loc, True)

                    If Loc = 0 And pnum > 0 And pnum <= 16 Then

                        If PipeOptOutputParams(pnum).DisplayStatus >= 0 Then

                            count = count + 1

                            If count > 16 Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderPipeOpt(count)
                            End If

                            With LocalOutputUDT.DisplayOrderPipeOpt(count)
                                .ParamID = pnum
                                .OutputDisplayUnits = TempStr
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)
                Loop

            End If

            ReDim Preserve LocalOutputUDT.DisplayOrderPipeOpt(count)
            LocalOutputUDT.NumPipeOptParamsUsed = count
            Call SetOutputParamDisplayStatus(PipeOptOutputParams, 16, LocalOutputUDT.DisplayOrderPipeOpt, LocalOutputUDT.NumPipeOptParamsUsed)

        ElseIf ScenarioIndex = -1 Then 'Set Defaults
            Call LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypePipeOptOutput, True)
        End If

        ' Pipe HT order
        count = 0
        Call GetInputLine("Pipe HT Data Order", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then
            ' Pipe HT units
            Call GetInputLine("Pipe HT Data Units", Ptr2, NextStr2, ErrLocation)
            If Ptr2 = 0 And Flag Then Exit Sub

            If Ptr2 > 0 Then

                NumStrings = 0
                Ptr = 1
                Loc = 0
                NumData = 1

                ' The pipe heat-transfer table has 22 known parameters, used for both the initial
                ' size and the ID range.
                ReDim LocalOutputUDT.DisplayOrderPipeHT(22)

                Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)

                Do Until NumStrings

                    Call GetStringData(NextStr2, NumData, SepSave, TempStr, Loc, True)

                    If Loc = 0 And pnum > 0 And pnum <= 22 Then

                        If PipeHTOutputParams(pnum).DisplayStatus >= 0 Then

                            count = count + 1

                            If count > 22 Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderPipeHT(count)
                            End If

                            With LocalOutputUDT.DisplayOrderPipeHT(count)
                                .ParamID = pnum
                                .OutputDisplayUnits = TempStr
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)
                Loop

            End If

            ReDim Preserve LocalOutputUDT.DisplayOrderPipeHT(count)
            LocalOutputUDT.NumPipeHTParamsUsed = count
            Call SetOutputParamDisplayStatus(PipeHTOutputParams, 22, LocalOutputUDT.DisplayOrderPipeHT, LocalOutputUDT.NumPipeHTParamsUsed)

        ElseIf ScenarioIndex = -1 Then 'Set Defaults
            Call LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypePipeHTOutput, True)
        End If

        ' Cost Report order
        count = 0
        Call GetInputLine("Cost Report Order", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then
            ' Cost Report units
            Call GetInputLine("Cost Report Units", Ptr2, NextStr2, ErrLocation)
            If Ptr2 = 0 And Flag Then Exit Sub

            If Ptr2 > 0 Then

                NumStrings = 0
                Ptr = 1
                Loc = 0
                NumData = 1

                ' The cost report table has 23 known parameters and, unlike the other tables, also
                ' drops repeated IDs.
                ReDim LocalOutputUDT.DisplayOrderCostReport(23)

                Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)

                Do Until NumStrings

                    Call GetStringData(NextStr2, NumData, SepSave, TempStr, Loc, True)

                    If Loc = 0 And pnum > 0 And pnum <= 23 Then

                        If CostReportOutputParams(pnum).DisplayStatus >= 0 Then

                            'Check if param is already a member
                            Dim IsDupParam As Boolean = True

                            ' IsDupParam starts True on every pass and is set False when pnum is
                            ' already among entries 1 to count. So True here means the ID is new.
                            ' For order "4,4,9", the second 4 is skipped and count ends at 2.
                            For i = 1 To count
                                If LocalOutputUDT.DisplayOrderCostReport(i).ParamID = pnum Then
                                    IsDupParam = False
                                    Exit For
                                End If
                            Next

                            'NEW Param
                            If IsDupParam Then

                                count = count + 1

                                If count > 23 Then
                                    ReDim Preserve LocalOutputUDT.DisplayOrderCostReport(count)
                                End If

                                With LocalOutputUDT.DisplayOrderCostReport(count)
                                    .ParamID = pnum
                                    .OutputDisplayUnits = TempStr
                                    .GridColumn = 0
                                End With

                            End If

                        End If

                    End If

                    Call GetIntegerData(InLine, Ptr, SepSave, pnum, NumStrings)

                Loop

            End If

            ReDim Preserve LocalOutputUDT.DisplayOrderCostReport(count)
            LocalOutputUDT.NumCostReportParamsUsed = count
            ' The cost report status update receives the de-duplicated list and its count.
            Call SetOutputParamDisplayStatus(CostReportOutputParams, 23, LocalOutputUDT.DisplayOrderCostReport, LocalOutputUDT.NumCostReportParamsUsed)

        ElseIf ScenarioIndex = -1 Then 'Set Defaults
            Call LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypeCostReport, True)
        End If

        ' Show Optimized Only
        Call GetInputLine("Show Optimized Only", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        ' Each of the following single-value options is converted with CInteger only when its key
        ' is present; otherwise the field keeps its incoming value.
        If Ptr2 > 0 Then LocalOutputUDT.ShowOptOnly = CommonNumbers.CInteger(InLine, False)

        ' Highlight Optimized Only
        Call GetInputLine("Highlight Optimized", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.HighlightOpt = CommonNumbers.CInteger(InLine, False)
        ' Don't Show Zero Cost
        Call GetInputLine("Dont Show Zero Cost", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.DontShowZeroCost = CInteger(InLine, False)
        'Group Pipe Costs
        Call GetInputLine("Group Pipe Costs", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.GroupPipeCosts = CInteger(InLine, False)
        'Show SubTotals Only
        Call GetInputLine("Show Subtotals Only", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.ShowSubTotalsOnly = CInteger(InLine, False)
        ' Unit Style
        Call GetInputLine("Unit Style", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.UnitStyle = CInteger(InLine, False)
        ' SubTotal Number of Decimal Places To Show
        Call GetInputLine("SubtotalNumDecimal", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.SubtotalNumDecimal = CInteger(InLine, False)
        ' Number of Decimal Places To Show for Non-Subtotal Items (Like Results output)
        Call GetInputLine("ItemsNumDecimal", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.ItemsNumDecimal = CInteger(InLine, False)

        ' general section options
        Call GetInputLine("General Section Options", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then
            ' Every slot is preloaded with the record's current value, so any slot GetIntArray
            ' does not fill writes the existing setting back unchanged.
            [ParamArray](1) = LocalOutputUDT.TitleFileName
            [ParamArray](2) = LocalOutputUDT.IterToler
            [ParamArray](3) = LocalOutputUDT.ModFluid
            [ParamArray](4) = LocalOutputUDT.OverallPTF
            [ParamArray](5) = LocalOutputUDT.PumpDetail
            [ParamArray](6) = LocalOutputUDT.ValveDetail
            [ParamArray](7) = LocalOutputUDT.HexDetail
            [ParamArray](8) = LocalOutputUDT.BalanceDetail
            [ParamArray](9) = LocalOutputUDT.ShowControlValves
            [ParamArray](10) = LocalOutputUDT.ShowReliefValves
            [ParamArray](11) = LocalOutputUDT.ShowCheckValves
            [ParamArray](12) = LocalOutputUDT.ShowRegularValves
            [ParamArray](13) = LocalOutputUDT.DetailedOptControls
            [ParamArray](14) = LocalOutputUDT.TankDetail
            [ParamArray](15) = LocalOutputUDT.ShowThreeWayValves

            ' count is reused here as the value count for GetIntArray and is read back afterwards
            ' to decide which fields to copy.
            count = -1

            ErrLocation = "General Section Options"
            ' ErrLocation is set to this section name before the call so a problem during
            ' GetIntArray is reported against this section.
            Call GetIntArray(InLine, 1, count, [ParamArray], NumStrings, ErrLocation, True)
            ' Slots 1 to 7 are copied back whatever count GetIntArray returns.
            LocalOutputUDT.TitleFileName = [ParamArray](1)
            LocalOutputUDT.IterToler = [ParamArray](2)
            LocalOutputUDT.ModFluid = [ParamArray](3)
            LocalOutputUDT.OverallPTF = [ParamArray](4)
            LocalOutputUDT.PumpDetail = [ParamArray](5)
            LocalOutputUDT.ValveDetail = [ParamArray](6)
            LocalOutputUDT.HexDetail = [ParamArray](7)
            ' The later fields are copied in steps keyed on count. With count 8, slot 8 is copied
            ' and slots 9 to 15 are left as they were.
            If count >= 8 Then
                LocalOutputUDT.BalanceDetail = [ParamArray](8)
            End If
            ' Slot 15 is copied together with slots 9 to 12. Because it was preloaded, a count of
            ' 9 to 14 just writes back the current ShowThreeWayValves value.
            If count >= 9 Then
                LocalOutputUDT.ShowControlValves = [ParamArray](9)
                LocalOutputUDT.ShowReliefValves = [ParamArray](10)
                LocalOutputUDT.ShowCheckValves = [ParamArray](11)
                LocalOutputUDT.ShowRegularValves = [ParamArray](12)
                LocalOutputUDT.ShowThreeWayValves = [ParamArray](15)
            End If
            ' DetailedOptControls is taken only when at least 13 values are counted.
            If count >= 13 Then
                LocalOutputUDT.DetailedOptControls = [ParamArray](13)
            End If
            ' TankDetail is taken only when at least 14 values are counted.
            If count >= 14 Then
                LocalOutputUDT.TankDetail = [ParamArray](14)
            End If
        End If

        ' Wrap Headers
        Call GetInputLine("Wrap Headers", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.WrapHeaders = CInteger(InLine, False)

        ' Digits
        Call GetInputLine("Digits", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.Digits = CInteger(InLine, False)

        ' Use Exponential
        Call GetInputLine("Use Exponential", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.Exponential = CInteger(InLine, False)

        ' Column Alignment
        Call GetInputLine("Column Alignment", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.DecAlign = CInteger(InLine, False)

        ' Magnitude Limit
        Call GetInputLine("Magnitude Limit", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.Limit = CInteger(InLine, False)

        ' Output To Printer
        Call GetInputLine("Output To Printer", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.OutputToPrinter = CInteger(InLine, False)
        ' OutputToFile
        Call GetInputLine("Output To File", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.OutputToFile = CInteger(InLine, False)
        ' Auto Transfer
        Call GetInputLine("Auto Transfer Results", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.AutoTransfer = CInteger(InLine, False)
        ' Transfer Valve State
        Call GetInputLine("Transfer Valve State", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.XferValveState = CInteger(InLine, False)
        ' Save Model
        Call GetInputLine("Save Model After Transfer", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.SaveModel = CInteger(InLine, False)
        ' Analysis Title
        Call GetInputLine("Analysis Title", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then
            ' The title is stored as the raw line text with no conversion.
            LocalOutputUDT.Title = InLine
        End If
        ' Analysis Reference
        Call GetInputLine("Analysis Reference", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then
            ' The reference text passes through CommonStrings.AddNotesCRLF before it is stored.
            LocalOutputUDT.OutputReference = CommonStrings.AddNotesCRLF(InLine, "", True)
        End If
        ' Time Format
        Call GetInputLine("TimeFormat", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        ' The time format is stored as raw text, like the title.
        If Ptr2 > 0 Then LocalOutputUDT.TimeFormat = InLine

        'MultiScenOutput
        Call GetInputLine("MultiScenOutput", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.MultiScenDisplay = CInteger(InLine, False)

        'DAReverseColors
        Call GetInputLine("DAReverseColors", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        ' This flag is read with CBoolean rather than CInteger, so it lands in a Boolean field.
        If Ptr2 > 0 Then LocalOutputUDT.DesignAlertReverseColors = CBoolean(InLine)

        'DABackColor
        Call GetInputLine("DABackColor", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        ' The stored integer is an OLE colour value. ColorTranslator.FromOle turns it into a
        ' Color, and the next three colour keys are handled the same way.
        If Ptr2 > 0 Then LocalOutputUDT.DesignAlertBackColor = ColorTranslator.FromOle(CInteger(InLine, False))

        'DAForeColor
        Call GetInputLine("DAForeColor", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.DesignAlertForeColor = ColorTranslator.FromOle(CInteger(InLine, False))

        'GridHeaderColor
        Call GetInputLine("GridHeaderColor", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.HeaderColor = ColorTranslator.FromOle(CInteger(InLine, False))

        'GridFixedColumnColor
        Call GetInputLine("GridFixedColumnColor", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.FixedColColor = ColorTranslator.FromOle(CInteger(InLine, False))

        'ShowGridsBW
        Call GetInputLine("ShowGridsBW", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        ' ShowGridsBW is read as a Boolean, like DAReverseColors.
        If Ptr2 > 0 Then LocalOutputUDT.ShowGridsBW = CBoolean(InLine)

        ' Show Results Diagram Columns
        Call GetInputLine("ShowResultsDiagCol", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then LocalOutputUDT.ShowResultsDiagCol = CInteger(InLine, False)

        ' NFPA Group Name
        Call GetInputLine("NFPAGroupName", Ptr2, InLine, ErrLocation)
        If Ptr2 = 0 And Flag Then Exit Sub
        If Ptr2 > 0 Then
            ' The group name is stored only when the key is present and passes through
            ' CommonStrings.AddFluidComma first.
            LocalOutputUDT.NFPAGroupName = CommonStrings.AddFluidComma(InLine, True)
        End If

        ' ErrLocation is cleared once the last key has been read, so it does not keep the name of
        ' the last section checked.
        If Not Flag Then ErrLocation = ""

    End Sub


End Module
