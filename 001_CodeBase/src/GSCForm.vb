Partial Friend Class GSCForm

    'Variables
    Dim LoadFlag As Boolean
    'Cell Variables
    Dim FilledRow As Integer 'Last filled row in grid
    Dim FilledCol As Integer 'Last filled col in grid
    Dim FilledGoalRow As Integer 'Last filled row in grid
    Dim FilledGoalCol As Integer 'Last filled col in grid
    Dim NumJctIndices As Integer
    Dim NumPipeIndices As Integer
    Dim NumValidGroupMaxMinGoals As Integer 'Number of groups with max, min goals
    Dim NumValidGroupSumGoals As Integer
    ''' <summary>
    ''' These arrays are Nothing until they are sized with ReDim, so reading Length or UBound before
    ''' then throws.
    ''' </summary>
    Dim JctIndicesSorted() As Integer
    Dim PipeIndicesSorted() As Integer
    Dim GroupsSortedValidMaxMinGoals() As String
    Dim GroupSortedMaxMinGoalTypes() As Integer
    Dim GroupsSortedValidSumGoals() As String
    Dim NumJctTypesSortedValidVariables As Integer
    Dim JctTypesSortedValidVariables() As String
    Dim NumJctTypesSortedValidGoals As Integer
    Dim JctTypesSortedValidGoals() As String
    ''' <summary>
    ''' These strings hold Nothing until assigned, so comparing against them before setup matches
    ''' only empty text.
    ''' </summary>
    Dim JunctionConstant As String
    Dim PipeConstant As String
    Dim GroupConstant As String
    Dim GroupMaxMinConstant As String
    Dim GroupSumConstant As String
    Dim NullConstant As String
    Dim PointConstant As String
    Dim DifferentialConstant As String
    Dim InletConstant As String
    Dim OutletConstant As String
    Dim EqualConstant As String
    Dim GreaterConstant As String
    Dim LesserConstant As String
    Dim NAConstant As String
    Dim GSCOptimizationBack As Optimization.OptimizationInfo
    ''' <summary>
    ''' Nothing until sized, like the sorted arrays above.
    ''' </summary>
    Dim VarBack() As Boolean
    Dim GoalBack() As Boolean


End Class ' form
