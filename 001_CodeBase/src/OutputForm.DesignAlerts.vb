' The design alerts of the pipes and junctions, checked against the results the output window shows.
Partial Friend Class OutputForm

    ''' <summary>
    ''' Checks each pipe's and junction's results against the design alert sets given to it. A set
    ''' is met when any of its parameters is past its limit, or all of them for a set whose action is
    ''' All (AND). The values past their limits of each set met are marked in the pipe and junction
    ''' tables in the output control's design alert colours (swapped with its reverse colours
    ''' option), and DesignAlertsExist is set, which shows the alert buttons. The tables must hold the
    ''' results (RowData the object's index, the columns the display order).
    ''' </summary>
    Public Sub CheckDesignAlerts()
        Dim AlertBack As Drawing.Color = OutputData.DesignAlertBackColor
        Dim AlertFore As Drawing.Color = OutputData.DesignAlertForeColor
        Dim AnyMet As Boolean = False

        If OutputData.DesignAlertReverseColors Then
            AlertBack = OutputData.DesignAlertForeColor
            AlertFore = OutputData.DesignAlertBackColor
        End If
        For Each IsPipe As Boolean In {True, False}
            Dim Grid As RENVEVIAGrid = If(IsPipe, GRD_PipeOutput, GRDLST_JunctionOutput(0))
            Dim Order() As OutputDisplayStruct = If(IsPipe, OutputData.DisplayOrderPipe, OutputData.DisplayOrderJct)
            Dim ObjType As COMPDATA.objtypesEnum = If(IsPipe, COMPDATA.objtypesEnum.objtypePipe, COMPDATA.objtypesEnum.objtypeJct)
            For r As Integer = 1 To Grid.Rows - 1
                Dim Obj As Integer = CInt(Grid.RowData(r))
                For c As Integer = 1 To Grid.Cols - 1
                    Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, r, c) = Grid.BackColor
                    Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, r, c) = Grid.ForeColor
                Next c
                Dim NumSets As Integer = If(IsPipe, PipeObj(Obj).NumDesignAlerts, JctObj(Obj).NumDesignAlerts)
                For s As Integer = 1 To NumSets
                    Dim SetIndex As Integer = DesignAlertMgr.GetDAIndexFromSetID(If(IsPipe, PipeObj(Obj).DesignAlertSetID(s), JctObj(Obj).DesignAlertSetID(s)))
                    If SetIndex = 0 Then Continue For
                    With DesignAlertMgr.DesignAlertSet(SetIndex)
                        If .DASetObjType <> ObjType Then Continue For
                        Dim ParamsPast As Integer = 0
                        Dim Marks As New List(Of Integer)
                        For p As Integer = 1 To .NumDesignAlertParams
                            Dim ParamsMarked As List(Of Integer) = OutputParamsPastAlert(ObjType, Obj, .DesignAlertParam(p))
                            If ParamsMarked Is Nothing Then Continue For
                            ParamsPast = ParamsPast + 1
                            Marks.AddRange(ParamsMarked)
                        Next p
                        If ParamsPast = 0 Or (.ActionType = CDesignAlertSet.actiontypeEnum.actiontypeAll_AND And ParamsPast < .NumDesignAlertParams) Then Continue For
                        AnyMet = True
                        For c As Integer = 1 To Math.Min(Grid.Cols - 1, Order.GetUpperBound(0))
                            If Marks.Contains(Order(c).ParamID) Then
                                Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, r, c) = AlertBack
                                Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, r, c) = AlertFore
                            End If
                        Next c
                    End With
                Next s
            Next r
        Next IsPipe
        DesignAlertsExist = AnyMet
    End Sub

    ''' <summary>
    ''' The output parameters of object Obj that are past the limit of Alert (above a maximum or
    ''' below a minimum, in the alert's units), Nothing when none is. The alert's parameter stands
    ''' for the output parameters the alert manager relates it to (a pipe's average velocity for its
    ''' inlet and outlet velocities), or for itself where it relates none.
    ''' </summary>
    Private Function OutputParamsPastAlert(ByVal ObjType As COMPDATA.objtypesEnum, ByVal Obj As Integer, ByVal Alert As CDesignAlertItem) As List(Of Integer)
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
            Else
                GetJctOutputVars(Values, CalcID, Units, -1, True, OutputTimeStep, False, 3)
            End If
            If Alert.MinMax = MaxMinEnum.MaxFlag And Values(Obj) <= Alert.Value Then Continue For
            If Alert.MinMax = MaxMinEnum.MinFlag And Values(Obj) >= Alert.Value Then Continue For
            If Past Is Nothing Then Past = New List(Of Integer)
            Past.Add(CalcID)
        Next k
        Return Past
    End Function

End Class
