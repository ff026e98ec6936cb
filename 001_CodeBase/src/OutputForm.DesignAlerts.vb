' The design alerts of the pipes and junctions, checked against the results the output window shows.
Partial Friend Class OutputForm

    ''' <summary>
    ''' Checks each pipe's and junction's results against the design alert sets given to it. A set
    ''' is met when any of its parameters is past its limit, or all of them for a set whose action is
    ''' All (AND). The values past their limits of each set met are marked in the pipe and junction
    ''' tables in the output control's design alert colours (swapped with its reverse colours
    ''' option), and DesignAlertsExist is set, which shows the alert buttons. The tables must hold the
    ''' results (RowData the object's index, the columns the display order). With Summaries True the
    ''' same for the compressor/fan, valve, heat exchanger and tank summaries, whose alerts are added
    ''' to those of the pipes and junctions.
    ''' </summary>
    Public Sub CheckDesignAlerts(Optional ByVal Summaries As Boolean = False)
        Dim AlertBack As Drawing.Color = OutputData.DesignAlertBackColor
        Dim AlertFore As Drawing.Color = OutputData.DesignAlertForeColor
        Dim AnyMet As Boolean = Summaries And DesignAlertsExist
        Dim Kinds() As COMPDATA.objtypesEnum = {COMPDATA.objtypesEnum.objtypePipe, COMPDATA.objtypesEnum.objtypeJct}
        Dim SummaryKinds() As COMPDATA.objtypesEnum = {COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.objtypesEnum.objtypeTankSummary}

        If OutputData.DesignAlertReverseColors Then
            AlertBack = OutputData.DesignAlertForeColor
            AlertFore = OutputData.DesignAlertBackColor
        End If
        For Each ObjType As COMPDATA.objtypesEnum In If(Summaries, SummaryKinds, Kinds)
            Dim IsPipe As Boolean = (ObjType = COMPDATA.objtypesEnum.objtypePipe)
            ' The summaries by summarygridEnum, a compressor's columns behind its results diagram column.
            Dim Summary As Integer = 2 * Array.IndexOf(SummaryKinds, ObjType) + 1
            Dim Shift As Integer = If(ObjType = COMPDATA.objtypesEnum.objtypePumpSummary, OutputData.ShowResultsDiagCol, 0)
            Dim Grid As RENVEVIAGrid = If(IsPipe, GRD_PipeOutput, If(Summaries, GRDLST_Summary(Summary), GRDLST_JunctionOutput(0)))
            ' With Selected Scenarios, each row checked on its scenario's results and objects.
            Try
                For r As Integer = 1 To Grid.Rows - 1
                    Call UseMSOutputScenario(MSOutputRowOrder(Grid, r))
                    Dim Obj As Integer = CInt(Grid.RowData(r))
                    For c As Integer = 1 To Grid.Cols - 1
                        Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, r, c) = Grid.BackColor
                        Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, r, c) = Grid.ForeColor
                    Next c
                    ' With Selected Scenarios, the row in its scenario's colour.
                    Call SetMSOutputRowColour(Grid, r)
                    ' A row of a scenario without the object (its run had fewer) has no results to check.
                    If If(IsPipe, CObj(PipeObj(Obj)), JctObj(Obj)) Is Nothing Then Continue For
                    Dim NumSets As Integer = If(IsPipe, PipeObj(Obj).NumDesignAlerts, JctObj(Obj).NumDesignAlerts)
                    For s As Integer = 1 To NumSets
                        Dim SetIndex As Integer = DesignAlertMgr.GetDAIndexFromSetID(If(IsPipe, PipeObj(Obj).DesignAlertSetID(s), JctObj(Obj).DesignAlertSetID(s)))
                        If SetIndex = 0 Then Continue For
                        With DesignAlertMgr.DesignAlertSet(SetIndex)
                            If .DASetObjType <> ObjType Then Continue For
                            Dim ParamsPast As Integer = 0
                            Dim Marks As New List(Of Integer)
                            For p As Integer = 1 To .NumDesignAlertParams
                                Dim ParamsMarked As List(Of Integer) = OutputParamsPastAlert(ObjType, Obj, .DesignAlertParam(p), Summary)
                                If ParamsMarked Is Nothing Then Continue For
                                ParamsPast = ParamsPast + 1
                                Marks.AddRange(ParamsMarked)
                            Next p
                            If ParamsPast = 0 Or (.ActionType = CDesignAlertSet.actiontypeEnum.actiontypeAll_AND And ParamsPast < .NumDesignAlertParams) Then Continue For
                            AnyMet = True
                            For c As Integer = 1 + Shift To Grid.Cols - 1
                                If Marks.Contains(GetOutputParameterIndex(ObjType, c - Shift)) Then
                                    Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, r, c) = AlertBack
                                    Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, r, c) = AlertFore
                                End If
                            Next c
                        End With
                    Next s
                Next r
            Finally
                Call UseMSOutputScenario(0)
            End Try
        Next ObjType
        DesignAlertsExist = AnyMet
    End Sub

    ''' <summary>
    ''' The output parameters of object Obj that are past the limit of Alert (above a maximum or
    ''' below a minimum, in the alert's units), Nothing when none is. The alert's parameter stands
    ''' for the output parameters the alert manager relates it to (a pipe's average velocity for its
    ''' inlet and outlet velocities), or for itself where it relates none. A summary's (Summary, of
    ''' summarygridEnum) object is its junction.
    ''' </summary>
    Private Function OutputParamsPastAlert(ByVal ObjType As COMPDATA.objtypesEnum, ByVal Obj As Integer, ByVal Alert As CDesignAlertItem, ByVal Summary As Integer) As List(Of Integer)
        Dim Units As String = If(Alert.Units = "None", "", Alert.Units)
        Dim NumCalc, CalcID, CalcLocation, TransCalcID As Integer
        Dim Values() As Double = Nothing
        Dim Past As List(Of Integer) = Nothing

        DesignAlertMgr.GetCalcOutputParamIDFromAlertParam(ObjType, Alert.Parameter, 1, CType(Alert.MinMax, MaxMinEnum), NumCalc, CalcID, CalcLocation, TransCalcID)
        For k As Integer = 1 To Math.Max(NumCalc, 1)
            If NumCalc = 0 Then
                CalcID = Alert.Parameter
            Else
                DesignAlertMgr.GetCalcOutputParamIDFromAlertParam(ObjType, Alert.Parameter, k, CType(Alert.MinMax, MaxMinEnum), NumCalc, CalcID, CalcLocation, TransCalcID)
            End If
            If ObjType = COMPDATA.objtypesEnum.objtypePipe Then
                GetPipeOutputVars(Values, CalcID, Units, -1, False, True, OutputTimeStep, False, 3)
            ElseIf ObjType = COMPDATA.objtypesEnum.objtypeJct Then
                GetJctOutputVars(Values, CalcID, Units, -1, True, OutputTimeStep, False, 3)
            Else
                ' The summary's value of its junction, kept where a junction table's would be.
                Dim One() As Double = Nothing
                GetSummaryOutputVars(Summary, 1, {0, Obj}, One, CalcID, Units, OutputTimeStep)
                ReDim Values(Obj)
                Values(Obj) = One(1)
            End If
            If Alert.MinMax = MaxMinEnum.MaxFlag And Values(Obj) <= Alert.Value Then Continue For
            If Alert.MinMax = MaxMinEnum.MinFlag And Values(Obj) >= Alert.Value Then Continue For
            If Past Is Nothing Then Past = New List(Of Integer)
            Past.Add(CalcID)
        Next k
        Return Past
    End Function

End Class
