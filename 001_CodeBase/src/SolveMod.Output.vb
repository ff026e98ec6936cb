Option Compare Text
Option Explicit On

''' <summary>
''' The output window's general list blocks that the output control's General page and Junction
''' Deltas choose, and the tables of a time simulation (pipe and junction transient, pipe
''' transient max/min).
''' </summary>
Partial Module SolveMod

    ''' <summary>
    ''' The general list: the blocks ticked on the output control's General page (title and file
    ''' name, iterations and tolerances, model fluid data, overall pressures, temperatures and
    ''' flows, the detailed junction lines), then the junction deltas.
    ''' </summary>
    Private Sub FillGeneralOutput(ByVal List1 As ListBox)
        List1.Items.Clear()
        If OutputData.TitleFileName <> 0 Then
            List1.Items.Add("Title: " & Trim(OutputData.Title))
            List1.Items.Add("Input File: " & ProjectPathName)
        End If
        If OutputData.IterToler <> 0 Then
            Call GeneralSolutionControlInfo(List1)
            List1.Items.Add("Total Iterations= " & ToSTR(SolverIterations))
        End If
        If OutputData.ModFluid <> 0 Then
            Call GeneralFluidInfo_Arrow(List1)
            Call GeneralSystemInfo(List1)
        End If
        If OutputData.OverallPTF <> 0 Then Call GeneralOverallInfo(List1)
        Call GeneralDetailInfo(List1)
        For d As Integer = 1 To NumJctDeltas
            List1.Items.Add(JctDeltaText(JctDeltas(d)))
        Next d
    End Sub

    ''' <summary>
    ''' The text of an output table's Value, in a column whose magnitudes run from Low to High; a
    ''' special marker (a value the model has no source for) as its text, e.g. N/A.
    ''' </summary>
    Private Function OutputNumberText(ByVal Value As Double, ByVal Low As Double, ByVal High As Double) As String
        If Value <= GetSpecialOutputFlags(0, True) Then Return GetSpecialOutputText(Value)
        ' Exponents or a decimal alignment other than the default one are the output number
        ' format's (FormattedNumber), on the column's smallest and largest magnitudes.
        If OutputData.Exponential <> 0 Or OutputData.DecAlign > 0 Then Return FormattedNumber(Value, Low, High, OutputData.Digits)
        Return FormatNumber(Value, OutputData.Digits, TriState.True, TriState.False, TriState.False)
    End Function

    ''' <summary>
    ''' The highest and lowest static pressure and temperature at the pipe ends (in the units the
    ''' pipe table shows them, with the pipe end), and the total flow into and out of the model
    ''' (the junctions' net flows, in the junction table's units).
    ''' </summary>
    Private Sub GeneralOverallInfo(ByVal List1 As ListBox)
        Dim Values() As Double = Nothing
        List1.Items.Add(" ")
        For Each Param As Integer In {PipeOutputParameters.OUT_PIPE_P_IN, PipeOutputParameters.OUT_PIPE_T_IN}
            Dim Name As String = If(Param = PipeOutputParameters.OUT_PIPE_P_IN, "Static Pressure", "Static Temperature")
            Dim Units As String = GetOutputUnitsForType(objtypesEnum.objtypePipe, Param)
            Dim Ends As New List(Of KeyValuePair(Of Double, String))
            For Each EndParam As Integer In {Param, Param + 1}
                Dim EndName As String = If(EndParam = Param, " Inlet", " Outlet")
                GetPipeOutputVars(Values, EndParam, Units, -1, False, True, OutputTimeStep)
                For Each p As Integer In PipeOutputOrder.Skip(1)
                    Ends.Add(New KeyValuePair(Of Double, String)(Values(p), PipeObj(p).NumberAndName(True, 1) & EndName))
                Next p
            Next EndParam
            If Ends.Count = 0 Then Continue For
            Ends.Sort(Function(a, b) a.Key.CompareTo(b.Key))
            List1.Items.Add("Maximum " & Name & "= " & OutputNumberText(Ends.Last().Key, Ends.Last().Key, Ends.Last().Key) & " " & Units & " (" & Ends.Last().Value & ")")
            List1.Items.Add("Minimum " & Name & "= " & OutputNumberText(Ends(0).Key, Ends(0).Key, Ends(0).Key) & " " & Units & " (" & Ends(0).Value & ")")
        Next Param
        Dim FlowUnits As String = GetOutputUnitsForType(objtypesEnum.objtypeJct, JctOutputParameters.OUT_JCT_MASS_FLOW)
        GetJctOutputVars(Values, JctOutputParameters.OUT_JCT_MASS_FLOW, FlowUnits, -1, True, OutputTimeStep)
        Dim Inflow As Double = JctOutputOrder.Skip(1).Sum(Function(j) Math.Max(Values(j), 0))
        Dim Outflow As Double = -JctOutputOrder.Skip(1).Sum(Function(j) Math.Min(Values(j), 0))
        List1.Items.Add("Total Inflow= " & OutputNumberText(Inflow, Inflow, Inflow) & " " & FlowUnits)
        List1.Items.Add("Total Outflow= " & OutputNumberText(Outflow, Outflow, Outflow) & " " & FlowUnits)
    End Sub

    ''' <summary>
    ''' The detailed compressor/fan, valve (of the valve kinds ticked), heat exchanger and tank
    ''' lines ticked on the output control's General page: a line for each such junction shown,
    ''' with the parameters of its kind's summary table in their units.
    ''' </summary>
    Private Sub GeneralDetailInfo(ByVal List1 As ListBox)
        Dim Kinds() As JunctionTypeEnum = {JunctionTypeEnum.PUMP, JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.VALVE, JunctionTypeEnum.THREE_WAY_VALVE, JunctionTypeEnum.HEAT_EXCH, JunctionTypeEnum.TANK}
        Dim Valves As Integer = OutputData.ValveDetail
        Dim Ticked() As Integer = {OutputData.PumpDetail, Valves And OutputData.ShowControlValves, Valves And OutputData.ShowReliefValves, Valves And OutputData.ShowCheckValves, Valves And OutputData.ShowRegularValves, Valves And OutputData.ShowThreeWayValves, OutputData.HexDetail, OutputData.TankDetail}
        Dim Values() As Double = Nothing

        For Each j As Integer In ShownOutputObjs(JctOutputOrder, False).Skip(1)
            Dim Kind As Integer = Array.IndexOf(Kinds, CType(JctObj(j).JctType, JunctionTypeEnum))
            If Kind < 0 OrElse Ticked(Kind) = 0 Then Continue For
            Dim Order() As OutputDisplayStruct = Nothing
            Dim NumUsed As Integer
            Dim Params() As COutputParam = Nothing
            Select Case Kind
                Case 0 : Order = OutputData.DisplayOrderPumpSum : NumUsed = OutputData.NumPumpSumParamsUsed : Params = PumpSumOutputParams
                Case 6 : Order = OutputData.DisplayOrderHexSum : NumUsed = OutputData.NumHexSumParamsUsed : Params = HexSumOutputParams
                Case 7 : Order = OutputData.DisplayOrderTankSum : NumUsed = OutputData.NumTankSumParamsUsed : Params = TankSumOutputParams
                Case Else : Order = OutputData.DisplayOrderValveSum : NumUsed = OutputData.NumValveSumParamsUsed : Params = ValveSumOutputParams
            End Select
            Dim Texts As New List(Of String)
            For c As Integer = 1 To If(Order Is Nothing, 0, Math.Min(NumUsed, Order.GetUpperBound(0)))
                If Params(Order(c).ParamID).TextOnlyOutput Then Continue For
                Dim Units As String = If(Order(c).OutputDisplayUnits = "None", "", Order(c).OutputDisplayUnits)
                Select Case Kind
                    Case 0 : GetPumpSumOutputVars(1, {0, j}, Values, Order(c).ParamID, Units, 0, True, True, OutputTimeStep)
                    Case 6 : GetHexSumOutputVars(1, {0, j}, Values, Order(c).ParamID, Units, 0, True, OutputTimeStep)
                    Case 7 : GetTankSumOutputVars(1, {0, j}, Values, Order(c).ParamID, Units, 0, True, OutputTimeStep)
                    Case Else : GetValveSumOutputVars(1, {0, j}, Values, Order(c).ParamID, Units, 0, True, OutputTimeStep)
                End Select
                ' A value the summary tables show as N/A (or another special marker) is written as such.
                Dim Text As String = If(Values(1) > GetSpecialOutputFlags(0, True), OutputNumberText(Values(1), Values(1), Values(1)) & If(Len(Units) > 0, " " & Units, ""), GetSpecialOutputText(Values(1)))
                Texts.Add(Params(Order(c).ParamID).HeaderNoUnits & "= " & Text)
            Next c
            List1.Items.Add(JunctionTypeText(JctObj(j).JctType) & " " & JctObj(j).NumberAndName(True, 1, False) & ": " & String.Join(", ", Texts))
        Next j
    End Sub

    ''' <summary>
    ''' A junction delta of the output control's Junction Deltas page: its parameter at the inlet
    ''' (a positive junction number) or outlet (negative) of the upstream junction less the same at
    ''' the downstream junction, in the delta's units, as "P Static In J1 - P Static Out J3= 0.9 psid".
    ''' </summary>
    Private Function JctDeltaText(ByVal Delta As JctDeltaType) As String
        Dim Sides(1) As Double
        Dim Names(1) As String
        Dim Kind As ValueKindEnum
        For s As Integer = 0 To 1
            Dim Number As Integer = If(s = 0, Delta.UpJct, Delta.DownJct)
            Dim j As Integer = JctIndexFromTag(Math.Abs(Number))
            Dim ParamID As Integer = Delta.DeltaType
            If Number < 0 Then ParamID = If(ParamID = JctOutputParameters.OUT_JCT_ELEV_IN, JctOutputParameters.OUT_JCT_ELEV_OUT, ParamID + 1)
            If j < 1 OrElse j > JctResults.GetUpperBound(0) Then Return ""
            Sides(s) = JctValue(j, ParamID, Kind)
            If OutputTimeStep >= 0 Then Sides(s) = TransientStepValue(TransObjTypeEnum.TransObjTypeJct, j, ParamID, OutputTimeStep, Sides(s))
            Names(s) = JctOutputParams(ParamID).HeaderNoUnits & " " & JctObj(j).NumberAndName(True, 1, False)
        Next s
        ' A difference of pressures or temperatures is a pressure or temperature difference.
        If Kind = ValueKindEnum.kPressure Then Kind = ValueKindEnum.kPressureDiff
        If Kind = ValueKindEnum.kTemperature Then Kind = ValueKindEnum.kTempDiff
        Dim Value As Double = ConvertFromSolver(Sides(0) - Sides(1), Kind, Delta.JctDeltaUnits)
        Return Names(0) & " - " & Names(1) & "= " & OutputNumberText(Value, Value, Value) & If(UnitsExist(Delta.JctDeltaUnits), " " & Delta.JctDeltaUnits, "")
    End Function

    ''' <summary>
    ''' The pipe (IsPipe) or junction transient table of a time simulation: the parameters chosen
    ''' in the output control's Pipe or Junction Transient list (whose GridColumn is set to the
    ''' column), and for each object shown a row at each written step (RowData its index), in
    ''' blocks by object as the unit change rewrites them.
    ''' </summary>
    Private Sub FillTransientTable(ByVal Grid As RENVEVIAGrid, ByVal IsPipe As Boolean)
        Dim Order() As OutputDisplayStruct = If(IsPipe, OutputData.DisplayOrderPipeTrans, OutputData.DisplayOrderJctTrans)
        Dim Params() As COutputParam = If(IsPipe, PipeTransOutputParams, JctTransOutputParams)
        Dim Objs() As Integer = If(IsPipe, ShownOutputObjs(PipeOutputOrder, True), ShownOutputObjs(JctOutputOrder, False))
        Dim NumCols As Integer = If(Order Is Nothing, 0, Math.Min(If(IsPipe, OutputData.NumPipeTransParamsUsed, OutputData.NumJctTransParamsUsed), Order.GetUpperBound(0)))
        Dim Steps() As Integer = TransientOutputSteps()
        Dim Values() As Double = Nothing
        Dim Texts() As String = Nothing

        With Grid
            .Rows = (Objs.GetUpperBound(0)) * Steps.Length + 1 : .Cols = NumCols + 1 : .FixedRows = 1 : .FixedCols = 1
            .set_TextMatrix(0, 0, If(IsPipe, "Pipe", "Jct") & " (Time)")
            For k As Integer = 1 To Objs.GetUpperBound(0)
                For s As Integer = 0 To Steps.Length - 1
                    .set_TextMatrix((k - 1) * Steps.Length + 1 + s, 0, ToSTR(If(IsPipe, PipeObj(Objs(k)).Number, JctObj(Objs(k)).Number)) & " (" & FORMOutput.CurrentTimeText(Steps(s), True) & ")")
                    .set_RowData((k - 1) * Steps.Length + 1 + s, Objs(k))
                Next s
            Next k
            For c As Integer = 1 To NumCols
                Order(c).GridColumn = c
                Dim Units As String = If(Order(c).OutputDisplayUnits = "None", "", Order(c).OutputDisplayUnits)
                Dim Param As COutputParam = Params(Order(c).ParamID)
                .set_TextMatrix(0, c, Param.HeaderNoUnits & If(Len(Units) > 0, vbCrLf & "(" & Units & ")", ""))
                For s As Integer = 0 To Steps.Length - 1
                    If Param.TextOnlyOutput Then
                        If IsPipe Then GetPipeInputVars(Texts, Param.ID, 0, 0, Steps(s)) Else GetJctInputVars(Texts, Param.ID, -1, Steps(s))
                    ElseIf IsPipe Then
                        GetPipeOutputVars(Values, Param.ID, Units, 0, False, True, Steps(s), True, 3)
                    Else
                        GetJctOutputVars(Values, Param.ID, Units, 0, True, Steps(s), True, 3)
                    End If
                    Dim Low, High As Double
                    If Not Param.TextOnlyOutput And Objs.Length > 1 Then Find_MaxMin_AbsoluteValues_In_Array(Objs.Select(Function(i) Values(i)).ToArray(), Objs.GetUpperBound(0), High, Low)
                    For k As Integer = 1 To Objs.GetUpperBound(0)
                        .set_TextMatrix((k - 1) * Steps.Length + 1 + s, c, If(Param.TextOnlyOutput, Texts(Objs(k)), OutputNumberText(Values(Objs(k)), Low, High)))
                    Next k
                Next s
            Next c
        End With
    End Sub

    ''' <summary>
    ''' The parameters of the pipe transient max/min table, six columns each in this order: the
    ''' indexes in OutputData.DisplayOrderPipeTrans of the Pipe Transient list's parameters but the
    ''' text ones (the name).
    ''' </summary>
    Friend Function MaxMinParams() As Integer()
        Dim Order() As OutputDisplayStruct = OutputData.DisplayOrderPipeTrans
        Dim NumParams As Integer = If(Order Is Nothing, 0, Math.Min(OutputData.NumPipeTransParamsUsed, Order.GetUpperBound(0)))
        Return Enumerable.Range(1, NumParams).Where(Function(c) Not PipeTransOutputParams(Order(c).ParamID).TextOnlyOutput).ToArray()
    End Function

    ''' <summary>
    ''' The pipe transient max/min table of a time simulation: for each pipe shown (RowData its
    ''' index) and each parameter of the Pipe Transient list but the text ones (the name) six
    ''' columns, the largest value over the written steps, its time and the pipe end the parameter
    ''' is taken at, then the same for the smallest.
    ''' </summary>
    Private Sub FillTransientMaxMinTable(ByVal Grid As RENVEVIAGrid)
        Dim Order() As OutputDisplayStruct = OutputData.DisplayOrderPipeTrans
        Dim Objs() As Integer = ShownOutputObjs(PipeOutputOrder, True)
        Dim Numbers() As Integer = MaxMinParams()
        Dim Steps() As Integer = TransientOutputSteps()
        Dim Values() As Double = Nothing

        With Grid
            .Rows = Objs.GetUpperBound(0) + 1 : .Cols = 6 * Numbers.Length + 1 : .FixedRows = 1 : .FixedCols = 1
            .set_TextMatrix(0, 0, "Pipe")
            For k As Integer = 1 To Objs.GetUpperBound(0)
                .set_TextMatrix(k, 0, ToSTR(PipeObj(Objs(k)).Number))
                .set_RowData(k, Objs(k))
            Next k
            For n As Integer = 1 To Numbers.Length
                Dim c As Integer = Numbers(n - 1)
                Dim Units As String = If(Order(c).OutputDisplayUnits = "None", "", Order(c).OutputDisplayUnits)
                Dim Param As COutputParam = PipeTransOutputParams(Order(c).ParamID)
                Dim Station As String = If(Param.OutputCtrlName.EndsWith("Inlet"), "Inlet", If(Param.OutputCtrlName.EndsWith("Outlet"), "Outlet", ""))
                Dim Series(Objs.GetUpperBound(0), Steps.Length - 1) As Double
                For s As Integer = 0 To Steps.Length - 1
                    GetPipeOutputVars(Values, Param.ID, Units, 0, False, True, Steps(s), True, 3)
                    For k As Integer = 1 To Objs.GetUpperBound(0)
                        Series(k, s) = Values(Objs(k))
                    Next k
                Next s
                For Each MaxMin As Integer In {0, 1}
                    Dim Col As Integer = 6 * (n - 1) + 1 + 3 * MaxMin
                    .set_TextMatrix(0, Col, If(MaxMin = 0, "Max ", "Min ") & Param.HeaderNoUnits & If(Len(Units) > 0, vbCrLf & "(" & Units & ")", ""))
                    .set_TextMatrix(0, Col + 1, "Time")
                    .set_TextMatrix(0, Col + 2, "Station")
                    For k As Integer = 1 To Objs.GetUpperBound(0)
                        Dim Best As Integer = 0
                        For s As Integer = 1 To Steps.Length - 1
                            If (MaxMin = 0 And Series(k, s) > Series(k, Best)) Or (MaxMin = 1 And Series(k, s) < Series(k, Best)) Then Best = s
                        Next s
                        .set_TextMatrix(k, Col, OutputNumberText(Series(k, Best), Series(k, Best), Series(k, Best)))
                        .set_TextMatrix(k, Col + 1, FORMOutput.CurrentTimeText(Steps(Best), True))
                        .set_TextMatrix(k, Col + 2, Station)
                    Next k
                Next MaxMin
            Next n
        End With
    End Sub

    ''' <summary>The time steps written to the transient output file: every Frequency-th from 0.</summary>
    Private Function TransientOutputSteps() As Integer()
        Dim Frequency As Integer = Math.Max(TransientControl.Frequency, 1)
        Return Enumerable.Range(0, TransientControl.TotalTimeSteps \ Frequency + 1).Select(Function(i) i * Frequency).ToArray()
    End Function

    ''' <summary>
    ''' The largest (IsMax) or smallest value over the written steps of pipe (IsPipe) or junction Index's
    ''' parameter ParamID in Units, as the transient max/min table finds it.
    ''' </summary>
    Friend Function TransientMaxMin(ByVal IsPipe As Boolean, ByVal Index As Integer, ByVal ParamID As Integer, ByVal Units As String, ByVal IsMax As Boolean) As Double
        Dim Values() As Double = Nothing
        Dim Series As New List(Of Double)
        For Each s As Integer In TransientOutputSteps()
            If IsPipe Then GetPipeOutputVars(Values, ParamID, Units, 0, False, True, s, True, 3) Else GetJctOutputVars(Values, ParamID, Units, 0, True, s, True, 3)
            Series.Add(Values(Index))
        Next s
        Return If(IsMax, Series.Max(), Series.Min())
    End Function

End Module
