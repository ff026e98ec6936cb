Partial Class CPipe

    ''' <summary>
    ''' The design alerts of this pipe that apply to a graphed parameter, as (alert set name,
    ''' max or min, limit) with the limit in the units DesignAlertExists_FathomArrow gives. This
    ''' program's pipe design alerts are matched by graph profile quantity, so ParamID is read as a
    ''' GraphProfileEnum when ProfileParam is set; a transient output parameter (ProfileParam not
    ''' set) has no matching alert and the list comes back empty.
    ''' </summary>
    Public Function GetAllPipeDesignAlertsMatchingGraphParam(ByVal ParamID As transFilePipeEnum, ByVal ProfileParam As Boolean) As List(Of Tuple(Of String, MaxMinEnum, Single))
        Dim Alerts As New List(Of Tuple(Of String, MaxMinEnum, Single))
        If Not ProfileParam Then Return Alerts

        Dim GraphParam As GlobalMod.GraphProfileEnum = CType(ParamID, GlobalMod.GraphProfileEnum)
        For Each Flag As MaxMinEnum In {MaxMinEnum.MaxFlag, MaxMinEnum.MinFlag}
            Dim MaxMin As MaxMinEnum = Flag
            Dim AlertValue As Single
            Dim AlertName As String = ""
            If DesignAlertExists_FathomArrow(GraphParam, MaxMin, AlertValue, AlertName) Then
                Alerts.Add(Tuple.Create(AlertName, MaxMin, AlertValue))
            End If
        Next Flag
        Return Alerts
    End Function

End Class
