Option Strict Off
Option Explicit On

Partial Friend Class CgscManager

    ''' <summary>
    ''' Makes this manager a copy of another: its variables, goals and transient tables (through
    ''' the same data lines the model file uses) and its next IDs.
    ''' </summary>
    Public Sub CopyMeFrom(ByVal OtherManager As CgscManager)
        Dim i, NewIndex As Integer
        Dim DataString As String

        If OtherManager Is Nothing OrElse OtherManager Is Me Then Exit Sub
        ClearAllData()

        For i = 1 To OtherManager.NumVariables
            NewIndex = AddVariable()
            DataString = OtherManager.VariableObj(i).BuildData()
            mvarVariableObj(NewIndex).ParseData(DataString)
        Next i
        mvarNextVariableID = OtherManager.mvarNextVariableID

        For i = 1 To OtherManager.NumGoals
            NewIndex = AddGoal()
            DataString = OtherManager.GoalObj(i).BuildData()
            mvarGoalObj(NewIndex).ParseData(DataString)
        Next i
        mvarNextGoalID = OtherManager.mvarNextGoalID

        For i = 1 To OtherManager.NumTransientTables
            NewIndex = AddTransientTable()
            mvarTransientTable(NewIndex).CopyMeFrom(OtherManager.TransientTable(i))
        Next i
    End Sub

    ''' <summary>
    ''' True when both managers hold the same variables, goals and transient tables, in order.
    ''' </summary>
    Public Function IsEquivalentTo(ByVal OtherManager As CgscManager) As Boolean
        Dim i As Integer

        If OtherManager Is Nothing Then Return False
        If NumVariables <> OtherManager.NumVariables Or NumGoals <> OtherManager.NumGoals Or NumTransientTables <> OtherManager.NumTransientTables Then Return False
        For i = 1 To NumVariables
            If mvarVariableObj(i).BuildData() <> OtherManager.VariableObj(i).BuildData() Then Return False
        Next i
        For i = 1 To NumGoals
            If mvarGoalObj(i).BuildData() <> OtherManager.GoalObj(i).BuildData() Then Return False
        Next i
        For i = 1 To NumTransientTables
            If mvarTransientTable(i).BuildDataSetData(True) <> OtherManager.TransientTable(i).BuildDataSetData(True) Then Return False
        Next i
        Return True
    End Function

    ''' <summary>
    ''' The messages of the applied variables that fail their checks (as CheckVariablesAndGoals
    ''' makes them); "" when all pass.
    ''' </summary>
    Public Function GetVariablesErrors() As String
        Dim ErrorString As String = ""
        For i As Integer = 1 To NumVariables
            With VariableObj(i)
                If .Apply Then .CheckVariable(ErrorString)
            End With
        Next i
        Return ErrorString
    End Function

    ''' <summary>
    ''' The messages of the applied goals that fail their checks, both objects of a differential
    ''' goal included; "" when all pass.
    ''' </summary>
    Public Function GetGoalsErrors() As String
        Dim ErrorString As String = ""
        For i As Integer = 1 To NumGoals
            With GoalObj(i)
                If .Apply Then
                    .CheckGoal(ErrorString, .ObjectIndex1, .Object1Tag)
                    If .Differential Then .CheckGoal(ErrorString, .ObjectIndex2, .Object2Tag)
                End If
            End With
        Next i
        Return ErrorString
    End Function

End Class
