Option Compare Text
Option Explicit On

''' <summary>
''' The output window's summaries of the compressors/fans, valves, heat exchangers and tanks, and
''' the values of theirs that the junction results give only through the solution.
''' </summary>
Partial Module SolveMod

    ''' <summary>
    ''' Fills the output window's summary of each kind of junction in the model (compressors/fans,
    ''' valves, heat exchangers, tanks; rows as GetMSRowIndexForSummary gives them, RowData the
    ''' junction's index), each on a page of its own beside the junction tables: its steady summary
    ''' at the time step shown and, after a time simulation, its transient summary with a row for
    ''' each written step of each junction (column 0 its time), as the unit change and the quick
    ''' graph read them. The columns are the output control's (a compressor's behind its results
    ''' diagram column while that is shown; a summary with none is not shown); names, types and
    ''' valve states are text. Then the design alerts of the summaries are checked.
    ''' </summary>
    Private Sub FillSummaryTables()
        Dim Kinds() As COMPDATA.objtypesEnum = {COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.objtypesEnum.objtypePumpTransient, COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.objtypesEnum.objtypeValveTransient,
            COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.objtypesEnum.objtypeHexTransient, COMPDATA.objtypesEnum.objtypeTankSummary, COMPDATA.objtypesEnum.objtypeTankTransient}
        Dim Texts() As String = {"Compressor/Fan Summary", "Compressor/Fan Transient", "Valve Summary", "Valve Transient", "Heat Exchanger Summary", "Heat Exchanger Transient", "Tank Summary", "Tank Transient"}
        Dim Order() As OutputDisplayStruct = Nothing
        Dim NumCols As Integer
        Dim Values() As Double = Nothing

        FORMOutput.SetUpSummaryTables()
        For Index As Integer = OutputForm.summarygridEnum.summarygridPump To OutputForm.summarygridEnum.summarygridTankTrans
            Dim Grid As OutputForm.SummaryGrid = FORMOutput.GRDLST_Summary(Index)
            Dim IsTrans As Boolean = (Index Mod 2 = 0)
            Dim NumObjs As Integer
            Dim Objs() As Integer = Nothing
            Call GetMSRowIndexForSummary(Index, NumObjs, Objs)
            ' With Selected Scenarios, a row for each scenario shown of each junction (RowOrder).
            Dim RowOrder(NumObjs) As Integer
            If Not IsTrans Then Call ExpandMSOutputRows(NumObjs, Objs, RowOrder)
            Call GetDisplayOrderForType(Kinds(Index - 1), NumCols, Order)
            If Order Is Nothing Then NumCols = 0 Else NumCols = Math.Min(NumCols, Order.GetUpperBound(0))
            If NumObjs = 0 Or NumCols = 0 Or (IsTrans And OutputTimeStep < 0) Then
                Grid.Rows = 1
                If TypeOf Grid.Parent Is C1.Win.C1Command.C1DockingTabPage Then FORMOutput.TAB_JunctionOutput.TabPages.Remove(CType(Grid.Parent, C1.Win.C1Command.C1DockingTabPage))
                Continue For
            End If
            Dim Shift As Integer = If(Index = OutputForm.summarygridEnum.summarygridPump, OutputData.ShowResultsDiagCol, 0)
            Dim Steps() As Integer = {OutputTimeStep}
            If IsTrans Then Steps = Enumerable.Range(0, TransientControl.TotalTimeSteps \ TransientControl.Frequency + 1).Select(Function(n) n * TransientControl.Frequency).ToArray()

            With Grid
                .Rows = 1
                .Rows = NumObjs * Steps.Length + 1
                .Cols = NumCols + Shift + 1
                .FixedRows = 1
                .FixedCols = 1
                .set_TextMatrix(0, 0, If(IsTrans, "Time" & vbCrLf & "(" & OutputData.TimeFormat & ")", "Jct"))
                If Shift > 0 Then .set_TextMatrix(0, 1, "Results" & vbCrLf & "Diagram")
                For i As Integer = 1 To NumObjs
                    For s As Integer = 0 To Steps.Length - 1
                        Dim r As Integer = (i - 1) * Steps.Length + 1 + s
                        .set_TextMatrix(r, 0, If(IsTrans, FORMOutput.CurrentTimeText(Steps(s)), ToSTR(JctObj(Objs(i)).Number)))
                        .set_RowData(r, Objs(i))
                        If Not IsTrans Then Call SetMSOutputRow(Grid, r, .get_TextMatrix(r, 0), RowOrder)
                    Next s
                Next i
                For c As Integer = 1 To NumCols
                    Order(c).GridColumn = c
                    Dim ParamID As Integer = Order(c).ParamID
                    Dim Param As COutputParam = GetOutputParameter(Kinds(Index - 1), ParamID)
                    Dim Units As String = If(Order(c).OutputDisplayUnits = "None", "", Order(c).OutputDisplayUnits)
                    .set_TextMatrix(0, c + Shift, Param.HeaderNoUnits & If(Len(Units) > 0, vbCrLf & "(" & Units & ")", ""))
                    For s As Integer = 0 To Steps.Length - 1
                        ' In the output number format, on the column's smallest and largest magnitudes.
                        Dim Low, High As Double
                        Dim TimeStep As Integer = Steps(s)
                        Dim TextCells() As String = Nothing
                        If Not Param.TextOnlyOutput Then
                            Values = MSRowValues(RowOrder, Enumerable.Range(0, NumObjs + 1).ToArray(), Function()
                                                                                                      Dim V() As Double = Nothing
                                                                                                      Call GetSummaryOutputVars(Index, NumObjs, Objs, V, ParamID, Units, TimeStep)
                                                                                                      Return V
                                                                                                  End Function)
                            Find_MaxMin_AbsoluteValues_In_Array(Values, NumObjs, High, Low)
                        Else
                            TextCells = MSRowValues(RowOrder, Enumerable.Range(0, NumObjs + 1).ToArray(), Function() Enumerable.Range(0, NumObjs + 1).Select(Function(k) If(k = 0 OrElse JctObj(Objs(k)) Is Nothing, "", SummaryText(Index, Objs(k), ParamID, TimeStep))).ToArray())
                        End If
                        For i As Integer = 1 To NumObjs
                            Dim Cell As String
                            If Param.TextOnlyOutput Then
                                Cell = TextCells(i)
                            ElseIf Values(i) > GetSpecialOutputFlags(0, True) Then
                                Cell = OutputNumberText(Values(i), Low, High)
                            Else
                                Cell = GetSpecialOutputText(Values(i))
                            End If
                            .set_TextMatrix((i - 1) * Steps.Length + 1 + s, c + Shift, Cell)
                        Next i
                    Next s
                Next c
            End With
            ShowOnOwnPage(FORMOutput.TAB_JunctionOutput, Grid, "TAB_Summary" & Index, Texts(Index - 1))
        Next Index
        Call FORMOutput.CheckDesignAlerts(True)
    End Sub

    ''' <summary>
    ''' Values of parameter ParamID of summary Index (a summarygridEnum, steady or transient) for
    ''' the junctions ObjIndex(1..NumObjs) into Values(1..), in Units, at time step TimeStep (-1 the
    ''' last solution).
    ''' </summary>
    Public Sub GetSummaryOutputVars(ByVal Index As Integer, ByVal NumObjs As Integer, ByVal ObjIndex() As Integer, ByRef Values() As Double, ByVal ParamID As Integer, ByVal Units As String, ByVal TimeStep As Integer)
        Select Case Index
            Case OutputForm.summarygridEnum.summarygridPump, OutputForm.summarygridEnum.summarygridPumpTrans
                Call GetPumpSumOutputVars(NumObjs, ObjIndex, Values, ParamID, Units, 0, True, True, TimeStep)
            Case OutputForm.summarygridEnum.summarygridValve, OutputForm.summarygridEnum.summarygridValveTrans
                Call GetValveSumOutputVars(NumObjs, ObjIndex, Values, ParamID, Units, 0, True, TimeStep)
            Case OutputForm.summarygridEnum.summarygridHex, OutputForm.summarygridEnum.summarygridHexTrans
                Call GetHexSumOutputVars(NumObjs, ObjIndex, Values, ParamID, Units, 0, True, TimeStep)
            Case OutputForm.summarygridEnum.summarygridTank, OutputForm.summarygridEnum.summarygridTankTrans
                Call GetTankSumOutputVars(NumObjs, ObjIndex, Values, ParamID, Units, 0, True, TimeStep)
        End Select
    End Sub

    ''' <summary>
    ''' Text of the text-only parameter ParamID of junction j in summary Index: its name, a valve's,
    ''' tank's or heat exchanger's type, a heat exchanger's thermal link (the number of the one it is
    ''' linked to), a compressor/fan's model, number and impeller as its window holds them (the
    ''' texts of its column in the junction type's table), and a valve's state at time step TimeStep
    ''' (closed without flow, a control valve that has failed on either side at that step failed
    ''' open or closed, else open).
    ''' </summary>
    Private Function SummaryText(ByVal Index As Integer, ByVal j As Integer, ByVal ParamID As Integer, ByVal TimeStep As Integer) As String
        Dim Flow() As Double = Nothing
        Dim Failed() As Double = Nothing
        Dim IsValve As Boolean = (Index = OutputForm.summarygridEnum.summarygridValve Or Index = OutputForm.summarygridEnum.summarygridValveTrans)
        Dim IsTank As Boolean = (Index = OutputForm.summarygridEnum.summarygridTank Or Index = OutputForm.summarygridEnum.summarygridTankTrans)

        With JctObj(j)
            If IsValve And ParamID = valvesumOutputEnum.valvesumType Then Return JunctionTypeText(.JctType)
            If IsTank And ParamID = tanksumOutputEnum.TanksumType Then Return GetTankTypeText(.JTank.TankType)
            If .JctType = JunctionTypeEnum.HEAT_EXCH And ParamID = hexsumOutputEnum.hexsumType Then Return HeatExchTypeText(.JHeatExch.HexType)
            If .JctType = JunctionTypeEnum.HEAT_EXCH And ParamID = hexsumOutputEnum.hexsumThermalLink Then Return If(.JHeatExch.LinkThermalToHexNumber > 0, ToSTR(.JHeatExch.LinkThermalToHexNumber), "")
            If .JctType = JunctionTypeEnum.PUMP And ParamID >= pumpsumOutputEnum.pumpsumNumPumps And ParamID <= pumpsumOutputEnum.pumpsumModel Then
                Dim Text As String = ""
                .JPump.FillJctTypeMDGrid(JctObj(j), Nothing, {140, 141, 102}(ParamID - pumpsumOutputEnum.pumpsumNumPumps), Text)
                Return Mid(Text, 2)
            End If
            If IsValve And ParamID = valvesumOutputEnum.valvesumState Then
                Call GetValveSumOutputVars(1, {0, j}, Flow, valvesumOutputEnum.valvesumMassFlow, "", 0, False, TimeStep)
                Call GetValveSumOutputVars(1, {0, j}, Failed, valvesumOutputEnum.valvesumState, "", 0, False, TimeStep)
                Dim State As String = If(Flow(1) > 0, "Open", "Closed")
                If .JctType = JunctionTypeEnum.CONTROL_VALVE AndAlso Failed(1) > 0 Then State = "Failed " & State
                Return State
            End If
            If ParamID = SummaryNameID(Index) Then Return .Name
        End With
        Return ""
    End Function

    ''' <summary>The parameter ID of the junction name in summary Index.</summary>
    Private Function SummaryNameID(ByVal Index As Integer) As Integer
        Select Case Index
            Case OutputForm.summarygridEnum.summarygridPump, OutputForm.summarygridEnum.summarygridPumpTrans : Return pumpsumOutputEnum.pumpsumName
            Case OutputForm.summarygridEnum.summarygridValve, OutputForm.summarygridEnum.summarygridValveTrans : Return valvesumOutputEnum.valvesumName
            Case OutputForm.summarygridEnum.summarygridHex, OutputForm.summarygridEnum.summarygridHexTrans : Return hexsumOutputEnum.hexsumName
        End Select
        Return tanksumOutputEnum.TanksumName
    End Function

    ''' <summary>
    ''' Summary value V of junction j for ParamID at time step TimeStep of the transient output
    ''' file of its kind ObjType, as GetJctOutputVars takes a junction's: V for the last solution
    ''' (TimeStep -1) or where the file doesn't hold the parameter (TransientStepValue finds the
    ''' junction in the file by its number: a summary's rows, one a scenario shown with Selected
    ''' Scenarios, are no places in the file).
    ''' </summary>
    Private Function SummaryStepValue(ByVal ObjType As TransObjTypeEnum, ByVal j As Integer, ByVal ParamID As Integer, ByVal TimeStep As Integer, ByVal V As Double) As Double
        If TimeStep < 0 Then Return V
        Return TransientStepValue(ObjType, j, ParamID, TimeStep, V)
    End Function

    ''' <summary>
    ''' Flow area (ft2) at which Mdot (lbm/sec) would be sonic, expanded isentropically from the
    ''' stagnation state P0 (psia), T0 (deg. R): Mdot / (rho* a*) at T* = 2 T0 / (k + 1) and
    ''' P* = P0 (2 / (k + 1))^(k / (k - 1)), a* = sqrt(k P* gc / rho*).
    ''' </summary>
    Private Function SonicArea(ByVal Mdot As Double, ByVal P0 As Double, ByVal T0 As Double) As Double
        Dim TStar As Double = 2 * T0 / (FluidGamma + 1)
        Dim PStar As Double = P0 * (2 / (FluidGamma + 1)) ^ (FluidGamma / (FluidGamma - 1))
        Dim RhoStar As Double = FluidDensity(PStar, TStar)

        If PStar <= 0 Or RhoStar <= 0 Then Return 0
        Return Mdot / (RhoStar * Math.Sqrt(FluidGamma * PStar * 144 * GC / RhoStar))
    End Function

    ''' <summary>
    ''' Operating K of valve junction j, referenced to the area of its loss (JctLossArea): for a
    ''' control valve passing flow the K of its solved stagnation pressure drop over the dynamic
    ''' pressure at its inlet, as StoreResults takes a loss given as a law of the flow; for any
    ''' other valve its solved K.
    ''' </summary>
    Private Function ValveOperatingK(ByVal j As Integer) As Double
        If JctObj(j).JctType = JunctionTypeEnum.CONTROL_VALVE And JctResults(j).MdotThru > 0 Then Return DropK(j)
        Return JctResults(j).K
    End Function

    ''' <summary>
    ''' K of junction j's solved stagnation pressure drop over the dynamic pressure at its inlet,
    ''' referenced to the area of its loss (JctLossArea); its flow above 0.
    ''' </summary>
    Private Function DropK(ByVal j As Integer) As Double
        With JctResults(j)
            Return Math.Abs(.PStagIn - .PStagOut) * 144 * 2 * .RhoIn * GC * (JctLossArea(j) / .MdotThru) ^ 2
        End With
    End Function

    ''' <summary>
    ''' Operating Cv of valve junction j from its operating K, the inverse of K = 891 d^4 / Cv^2
    ''' (JunctionLossK, d in inches of the area of its loss): 0 without flow, N/A for no loss.
    ''' </summary>
    Private Function ValveOperatingCv(ByVal j As Integer) As Double
        Dim K As Double = ValveOperatingK(j)
        Dim dIn As Double = Math.Sqrt(4 * JctLossArea(j) / Math.PI) * 12

        If JctResults(j).MdotThru <= 0 Then Return 0
        If K <= 0 Then Return GetSpecialOutputFlags(3)
        Return Math.Sqrt(891.0# / K) * dIn * dIn
    End Function

    ''' <summary>
    ''' Percent open of valve junction j: a control valve's from its operating Cv by its open
    ''' percentage data (GetOpenPctFromCV; Kv for a Kv table), a valve's that takes its Cv from its
    ''' open percent table its solver percent open; N/A for the others and without data.
    ''' </summary>
    Friend Function ValveOpenPercent(ByVal j As Integer) As Double
        Dim Cv As Single

        Select Case JctObj(j).JctType
            Case JunctionTypeEnum.CONTROL_VALVE
                Cv = CSng(ValveOperatingCv(j))
                If JctObj(j).JControlValve.LossType = 7 And Cv > 0 Then Cv = Cv_To_Kv(Cv)
                Return JctObj(j).JControlValve.GetOpenPctFromCV(Cv)
            Case JunctionTypeEnum.VALVE
                If JctObj(j).JValve.CvKvFromTable = 1 Then Return JctObj(j).JValve.OpenPctSolver
        End Select
        Return GetSpecialOutputFlags(3)
    End Function

    ''' <summary>
    ''' Best efficiency point of compressor station j (N/A for a curve with none): its curve's BEP
    ''' flow (BEP_Flow, in the curve's flow units at its speed) at the station's speed and pumps in
    ''' parallel, as PumpEfficiency reads the curve; as a volumetric flow at its inlet density
    ''' (pumpsumBEP), a mass flow (pumpsumBEPMass) or the station's flow as a fraction of it
    ''' (pumpsumPctBEP).
    ''' </summary>
    Private Function PumpBEPValue(ByVal j As Integer, ByVal ParamID As Integer, ByRef Kind As ValueKindEnum) As Double
        Dim Pump As CJctPump = JctObj(j).JPump
        Dim Mass As Double

        If Pump.BEP_Flow <= 0 Then Return GetSpecialOutputFlags(3)
        With JctResults(j)
            Mass = Pump.BEP_Flow * Pump.NumberParallelPumps * If(.Speed > 0, .Speed, 1)
            If Pump.FlowType = 1 Then Mass = Mass / Convert_from_lbm_s(Pump.FlowUnits) Else Mass = Mass / Convert_From_CFS(Pump.FlowUnits) * .RhoIn
            Select Case ParamID
                Case pumpsumOutputEnum.pumpsumBEP : Kind = ValueKindEnum.kVolFlow : Return SafeDiv(Mass, .RhoIn)
                Case pumpsumOutputEnum.pumpsumBEPMass : Kind = ValueKindEnum.kMassFlow : Return Mass
            End Select
            Kind = ValueKindEnum.kFraction
            Return SafeDiv(.MdotThru, Mass)
        End With
    End Function

    ''' <summary>
    ''' Inlet (Outlet False) or outlet stagnation temperature (deg. R) of the second stream of heat
    ''' exchanger j, for the types that exchange heat with one: its outlet gives up the heat the
    ''' system's stream takes, T2 - Q / (mdot2 cp2); N/A for the other types.
    ''' </summary>
    Private Function HexSecondStreamT(ByVal j As Integer, ByVal Outlet As Boolean) As Double
        Dim Kind As ValueKindEnum

        With JctObj(j).JHeatExch
            Select Case .HexType
                Case HexEnum.HexParallelFlow To HexEnum.HexShellOnePassTubeTwoPass, HexEnum.HexShellTwoPassTubeFourPass
                    If Not Outlet Then Return .SecondInletTempSolver
                    Return .SecondInletTempSolver - SafeDiv(JctValue(j, JctOutputParameters.OUT_JCT_HEAT_RATE, Kind), .SecondFlowRateSolver * .SecondSpecificHeatSolver)
            End Select
        End With
        Return GetSpecialOutputFlags(3)
    End Function

    ''' <summary>
    ''' Log mean temperature difference (deg. R) of heat exchanger j between the gas (stagnation)
    ''' and its second stream: (dT1 - dT2) / ln(dT1 / dT2) of their differences at the two ends,
    ''' inlet against inlet in parallel flow, else inlet against outlet (counter-flow, on which the
    ''' cross-flow and shell and tube exchangers' LMTD is taken); N/A with no second stream.
    ''' </summary>
    Private Function HexLMTD(ByVal j As Integer) As Double
        Dim T2In As Double = HexSecondStreamT(j, False)
        Dim Parallel As Boolean = (JctObj(j).JHeatExch.HexType = HexEnum.HexParallelFlow)
        If T2In <= GetSpecialOutputFlags(0, True) Then Return T2In
        Dim dT1 As Double = Math.Abs(T2In - If(Parallel, JctResults(j).TStagIn, JctResults(j).TStagOut))
        Dim dT2 As Double = Math.Abs(HexSecondStreamT(j, True) - If(Parallel, JctResults(j).TStagOut, JctResults(j).TStagIn))
        If dT1 = dT2 Then Return dT1
        Return (dT1 - dT2) / Math.Log(dT1 / dT2)
    End Function

    ''' <summary>
    ''' The summaries' accumulated values in a time simulation, SumAcc(j, ParamID) in solver units
    ''' (ft3, lbm, Btu), and the rates they integrate at the last solved step, SumAccRates.
    ''' </summary>
    Private SumAcc(,) As Double
    Private SumAccRates(,) As Double

    ''' <summary>
    ''' After each solved step of a time simulation (FirstStep the start): each accumulated column
    ''' of the summaries takes its rate (a compressor's volumetric and mass flow and its overall,
    ''' ideal, shaft and motor input power, a valve's volumetric and mass flow, a heat exchanger's
    ''' mass flow, a tank's net mass flow into it) integrated from the start time by the trapezoid
    ''' rule over the time steps; the hidden junctions' too, whose rows Show Pipes/Jcts may bring back.
    ''' </summary>
    Private Sub AccumulateSummaries(ByVal FirstStep As Boolean)
        Dim Acc() As Integer = {pumpsumOutputEnum.pumpsumVolumeFlowAcc, pumpsumOutputEnum.pumpsumMassFlowAcc, pumpsumOutputEnum.pumpsumOverallPowerAcc, pumpsumOutputEnum.pumpsumIdealPowerAcc, pumpsumOutputEnum.pumpsumShaftPowerAcc, pumpsumOutputEnum.pumpsumMotorPowerAcc,
            valvesumOutputEnum.valvesumVolumeFlowAcc, valvesumOutputEnum.valvesumMassFlowAcc, hexsumOutputEnum.hexsumMassFlowAcc, tanksumOutputEnum.TanksumMassFlowAcc}
        Dim Rate() As Integer = {pumpsumOutputEnum.pumpsumVolumeFlow, pumpsumOutputEnum.pumpsumMassFlow, pumpsumOutputEnum.pumpsumOverallPower, pumpsumOutputEnum.pumpsumIdealPower, pumpsumOutputEnum.pumpsumShaftPower, pumpsumOutputEnum.pumpsumMotorPower,
            valvesumOutputEnum.valvesumVolumeFlow, valvesumOutputEnum.valvesumMassFlow, hexsumOutputEnum.hexsumMassFlow, tanksumOutputEnum.TanksumNetMassFlow}
        Dim Grids() As Integer = {OutputForm.summarygridEnum.summarygridPump, OutputForm.summarygridEnum.summarygridPump, OutputForm.summarygridEnum.summarygridPump, OutputForm.summarygridEnum.summarygridPump, OutputForm.summarygridEnum.summarygridPump, OutputForm.summarygridEnum.summarygridPump,
            OutputForm.summarygridEnum.summarygridValve, OutputForm.summarygridEnum.summarygridValve, OutputForm.summarygridEnum.summarygridHex, OutputForm.summarygridEnum.summarygridTank}
        Dim NumObjs As Integer
        Dim Objs() As Integer = Nothing
        Dim Values() As Double = Nothing

        If FirstStep Then
            ReDim SumAcc(MaxJctIndex, pumpsumOutputEnum.pumpsumMotorPowerAcc)
            ReDim SumAccRates(MaxJctIndex, pumpsumOutputEnum.pumpsumMotorPowerAcc)
        End If
        For k As Integer = 0 To Acc.Length - 1
            Call GetMSRowIndexForSummary(Grids(k), NumObjs, Objs, False)
            If NumObjs = 0 Then Continue For
            Call GetSummaryOutputVars(Grids(k), NumObjs, Objs, Values, Rate(k), "", -1)
            For i As Integer = 1 To NumObjs
                Dim V As Double = If(Values(i) > GetSpecialOutputFlags(0, True), Values(i), 0)
                If Not FirstStep Then SumAcc(Objs(i), Acc(k)) += (SumAccRates(Objs(i), Acc(k)) + V) / 2 * TransientControl.TimeStepSeconds
                SumAccRates(Objs(i), Acc(k)) = V
            Next i
        Next k
    End Sub

    ''' <summary>
    ''' Accumulated value ParamID of junction j up to the last solved step of a time simulation; 0
    ''' after a steady run, which accumulates nothing.
    ''' </summary>
    Private Function SummaryAccValue(ByVal j As Integer, ByVal ParamID As Integer) As Double
        If Not IsTransientRun(runsolverEnum.runsolverNormal) OrElse SumAcc Is Nothing OrElse j > SumAcc.GetUpperBound(0) Then Return 0
        Return SumAcc(j, ParamID)
    End Function

    ''' <summary>
    ''' Flow area (ft2) of valve or control valve junction j at its operating Cv by the Cv and area
    ''' columns of its open percentage data (GetAreaFromCV, in the data's area units); N/A for the
    ''' others and without data.
    ''' </summary>
    Private Function ValveFlowArea(ByVal j As Integer) As Double
        Dim Cv As Single = CSng(ValveOperatingCv(j))
        Dim Area As Double = GetSpecialOutputFlags(3)
        Dim Units As String = ""

        Select Case JctObj(j).JctType
            Case JunctionTypeEnum.VALVE
                Area = JctObj(j).JValve.GetAreaFromCV(Cv) : Units = JctObj(j).JValve.OpenPctInfo.YUnits(2)
            Case JunctionTypeEnum.CONTROL_VALVE
                Area = JctObj(j).JControlValve.GetAreaFromCV(Cv) : Units = JctObj(j).JControlValve.OpenPctInfo.YUnits(2)
        End Select
        If Area <= GetSpecialOutputFlags(0, True) Or Not UnitsExist(Units) Then Return GetSpecialOutputFlags(3)
        Return Area * Convert_To_Feet_Squared(Units)
    End Function

    ''' <summary>
    ''' Area (ft2, Kind area) or diameter (ft, Kind length) of the sharp-edged orifice of discharge
    ''' coefficient 0.6 that passes the flow of valve junction j at its pressure drop: with its
    ''' operating K on the area of its loss A, mdot = A (2 rho gc dP / K)^0.5 = 0.6 Ao (2 rho gc
    ''' dP)^0.5 gives Ao = A / (0.6 K^0.5); N/A for no loss.
    ''' </summary>
    Private Function ValveOrificeValue(ByVal j As Integer, ByVal ParamID As Integer, ByRef Kind As ValueKindEnum) As Double
        Dim K As Double = ValveOperatingK(j)
        Dim Area As Double

        If K <= 0 Then Return GetSpecialOutputFlags(3)
        Area = JctLossArea(j) / (0.6 * Math.Sqrt(K))
        If ParamID = valvesumOutputEnum.valvesumOrificeArea Then Kind = ValueKindEnum.kArea : Return Area
        Kind = ValueKindEnum.kLength
        Return Math.Sqrt(4 * Area / Math.PI)
    End Function

    ''' <summary>
    ''' FP, FR or the valve Reynolds number (ParamID) of valve, check valve or relief valve junction
    ''' j whose loss is its Cv or Kv, by ANSI/ISA-75.01.01: FP its piping geometry factor
    ''' (UpdateLossFactor); Rev = N4 Fd Q / (nu (Cv FL)^0.5) (FL^2 Cv^2 / (N2 d^4) + 1)^0.25 at its
    ''' operating Cv, inlet volumetric flow Q (gpm) and kinematic viscosity nu (cSt), N4 17300, N2
    ''' 890, d the inside diameter (inches) of the area of its loss, with the Fd and FL entered in
    ''' its window; FR the lesser of 1 + 0.33 FL^0.5 / n^0.25 log10(Rev / 10000) and 0.026 / FL
    ''' (n Rev)^0.5, n = N2 / (Cv / d^2)^2, at most 1. N/A for the other valves, and Rev and FR
    ''' without Fd and FL or flow.
    ''' </summary>
    Private Function ValveISAValue(ByVal j As Integer, ByVal ParamID As Integer) As Double
        Dim IsCv As Boolean
        Dim FP, Fd, FL, Cv, dIn, Q, Nu, Rev, N As Double

        With JctObj(j)
            Select Case .JctType
                Case JunctionTypeEnum.VALVE
                    IsCv = (.JValve.LossType = 0 Or .JValve.LossType = 7) : FP = .JValve.FP : Fd = .JValve.FD : FL = .JValve.FL
                Case JunctionTypeEnum.CHECK_VALVE
                    IsCv = (.JCheckValve.LossType = 0 Or .JCheckValve.LossType = 7) : FP = .JCheckValve.FP : Fd = .JCheckValve.FD : FL = .JCheckValve.FL
                Case JunctionTypeEnum.RELIEF_VALVE
                    IsCv = (.JReliefValve.LossType = 0 Or .JReliefValve.LossType = 5 Or .JReliefValve.LossType = 7 Or .JReliefValve.LossType = 8) : FP = .JReliefValve.FP : Fd = .JReliefValve.FD : FL = .JReliefValve.FL
            End Select
        End With
        If Not IsCv Then Return GetSpecialOutputFlags(3)
        If ParamID = valvesumOutputEnum.valvesumFP Then Return FP
        Cv = ValveOperatingCv(j)
        If Fd <= 0 Or FL <= 0 Or Cv <= 0 Then Return GetSpecialOutputFlags(3)
        dIn = Math.Sqrt(4 * JctLossArea(j) / Math.PI) * 12
        With JctResults(j)
            Q = SafeDiv(.MdotThru, .RhoIn) * 448.831
            Nu = SafeDiv(GasViscosity(.TStagIn, .PStagIn), .RhoIn) * 92903.04
        End With
        Rev = 17300 * Fd * Q / (Nu * Math.Sqrt(Cv * FL)) * (FL ^ 2 * Cv ^ 2 / (890 * dIn ^ 4) + 1) ^ 0.25
        If ParamID = valvesumOutputEnum.valvesumRev Then Return Rev
        N = 890 / (Cv / dIn ^ 2) ^ 2
        Return Math.Min(1, Math.Min(1 + 0.33 * Math.Sqrt(FL) / N ^ 0.25 * Math.Log10(Rev / 10000), 0.026 / FL * Math.Sqrt(N * Rev)))
    End Function

    ''' <summary>
    ''' Power (Btu/sec) or efficiency (a fraction) ParamID of compressor station j from its solved
    ''' power and efficiency (StorePumpResults): the ideal power, the power at its shaft and the
    ''' compressor's efficiency, the ideal over the shaft power; its motor's and drive's efficiencies
    ''' from its motor and VFD efficiency data (N/A without), at the shaft and the motor input
    ''' power, which the motor input power and the overall power take in; the overall efficiency,
    ''' the ideal over the overall power.
    ''' </summary>
    Private Function PumpPowerValue(ByVal j As Integer, ByVal ParamID As Integer, ByRef Kind As ValueKindEnum) As Double
        Dim Pump As CJctPump = JctObj(j).JPump
        Dim Shaft As Double = JctResults(j).Power
        Dim Ideal As Double = Shaft * JctResults(j).Efficiency
        Dim MotorEff As Double = Pump.CalcMotorEfficiency(Shaft)
        Dim Motor As Double = If(MotorEff > 0, Shaft / MotorEff, Shaft)
        Dim VFDEff As Double = Pump.CalcVFDEfficiency(Motor)
        Dim Overall As Double = If(VFDEff > 0, Motor / VFDEff, Motor)

        Kind = ValueKindEnum.kHeatRate
        Select Case ParamID
            Case pumpsumOutputEnum.pumpsumIdealPower : Return Ideal
            Case pumpsumOutputEnum.pumpsumShaftPower : Return Shaft
            Case pumpsumOutputEnum.pumpsumMotorPower : Return Motor
            Case pumpsumOutputEnum.pumpsumOverallPower : Return Overall
        End Select
        Kind = ValueKindEnum.kFraction
        Select Case ParamID
            Case pumpsumOutputEnum.pumpsumPumpEff : Return JctResults(j).Efficiency
            Case pumpsumOutputEnum.pumpsumMotorEff : Return MotorEff
            Case pumpsumOutputEnum.pumpsumVFDEff : Return VFDEff
        End Select
        Return SafeDiv(Ideal, Overall)
    End Function

    ''' <summary>
    ''' Effective polytropic constant n of compressor station j from its solved stagnation states,
    ''' T2 / T1 = (P2 / P1)^((n - 1) / n): n = 1 / (1 - ln(T2 / T1) / ln(P2 / P1)); N/A without a
    ''' pressure rise.
    ''' </summary>
    Private Function PumpPolytropicConstant(ByVal j As Integer) As Double
        With JctResults(j)
            If .PStagIn <= 0 Or .TStagIn <= 0 OrElse .PStagOut <= .PStagIn Then Return GetSpecialOutputFlags(3)
            Return SafeDiv(1, 1 - Math.Log(.TStagOut / .TStagIn) / Math.Log(.PStagOut / .PStagIn))
        End With
    End Function

End Module
