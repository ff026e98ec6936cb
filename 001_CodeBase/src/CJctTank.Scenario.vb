Option Explicit On

Partial Friend Class CJctTank

    ''' <summary>
    ''' Merges (ActionType 1 and 4) or reduces (2) the tank's own part of a junction's scenario
    ''' string against its parent's, field by field in the order ParseJctTypeData reads them:
    ''' the per-pipe losses (5 fields a pipe), the tank fields, the tank volume data, the transient
    ''' settings and data and the pressure limits. ActionType 3 compares only what custom junction
    ''' data holds, as ParseJctTypeData with CustomJctDataOnly reads it.
    ''' </summary>
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
        Dim OutputString As String
        Dim j As Integer
        Dim NoScenarioPipes As Integer
        Dim EntryNumber As Integer
        Dim DataSource As datasourceEnum

        If EXE_Mode Then On Error Resume Next

        OutputString = ""
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If

        If ActionType <> 3 Then
            ' A negative pipe count with the parent's magnitude means the scenario keeps the
            ' parent's pipes.
            If (NumScenarioPipes < 0) And (System.Math.Abs(NumScenarioPipes) = NumParentPipes) Then
                NoScenarioPipes = NumParentPipes
            Else
                NoScenarioPipes = NumScenarioPipes
            End If
            EntryNumber = 401
            CompareVariableDataString(ActionType, 1, EntryNumber, 5, OutputString, NoScenarioPipes, IPos, ScenarioString, NumParentPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)
        End If

        ' Depth code and units, surface pressure, density, temperature, balances, pipe elevation.
        CompareTankFields(ActionType, 11, 1, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
        ' Sizing flag and cost database.
        If ActionType <> 3 Then CompareTankFields(ActionType, 2, 12, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
        ' Fluid, tank type, liquid surface, elevations, height, volume data switch, area, polytropic
        ' constant.
        CompareTankFields(ActionType, 14, 14, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
        ' Tank volume data.
        OutputString = OutputString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)

        If ActionType <> 3 Then
            ' Transient model, repeat and time settings, then the two events of 8 fields each.
            CompareTankFields(ActionType, 6 + 2 * 8, 100, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
            For j = 0 To 1
                OutputString = OutputString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            Next j
            ' Maximum and minimum pressure with units.
            CompareTankFields(ActionType, 4, 130, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
        End If

        BuildJctTypeScenarioData = OutputString
    End Function

    Private Sub CompareTankFields(ByVal ActionType As Integer, ByVal NumFields As Integer, ByVal FirstSlot As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, ByRef ScenarioName As String, ByRef OutputString As String)
        Dim j As Integer
        Dim String1 As String = ""
        Dim String2 As String = ""
        Dim CompareResult As Integer
        Dim ParentCompareResult As Integer
        Dim DataSource As datasourceEnum

        For j = 1 To NumFields
            GetStringData(ScenarioString, IPos, SepType, String1, CompareResult, True)
            GetStringData(ParentString, ParentPos, SepType, String2, ParentCompareResult, True)
            CompareDataString(ActionType, OutputString, String1, String2, DataSource, JctTypeDataSource, CompareResult, ParentCompareResult, 0)
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(FirstSlot + j - 1, ScenarioName)
        Next j
    End Sub

End Class
