Option Strict Off
Option Explicit On

Partial Friend Class CJctControlValve

    ''' <summary>
    ''' Merges (ActionType 1 and 4) or reduces (2) the valve's own part of a junction's scenario
    ''' string against its parent's, field by field in the order BuildJctTypeData writes them and
    ''' ParseJctTypeData reads them: the valve settings, the open percent data, the optimization,
    ''' constraint and cost fields, the failure actions, the transient settings, events and data,
    ''' the flow coefficients, the override settings and the closing and opening rate data.
    ''' ActionType 3 compares only what custom junction data holds, as BuildJctTypeData with
    ''' CustomJctDataOnly writes it.
    ''' </summary>
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
        Dim OutputString As String
        Dim DataSource As datasourceEnum

        If EXE_Mode Then On Error Resume Next

        OutputString = ""
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If

        ' Valve and control type, control value and units, remote junction, closed type, state,
        ' loss type and full open loss.
        CompareValveFields(ActionType, 11, 1, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
        ' Open percent data.
        OutputString = OutputString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)

        If ActionType <> 3 Then
            ' Optimization flag, list name and link, then the constraint names after their count.
            CompareValveFields(ActionType, 3, 20, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
            CompareValveCountedEntries(ActionType, 1, 23, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
            ' Cost database.
            CompareValveFields(ActionType, 1, 24, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
        End If

        ' Always control, default failure action and the inlet and outlet failure actions.
        CompareValveFields(ActionType, 4, 30, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)

        If ActionType <> 3 Then
            ' Dependent values, special condition, the two repeat flags, absolute time, then the
            ' two events of 8 fields each, then the open percent and Cv/Kv transient data.
            CompareValveFields(ActionType, 5 + 2 * 8, 40, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
            OutputString = OutputString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            OutputString = OutputString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
        End If

        ' Xt, FD, FL, ID and ID units.
        CompareValveFields(ActionType, 5, 70, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)

        If ActionType <> 3 Then
            ' Dependent values on failure and the FL transient data.
            CompareValveFields(ActionType, 1, 80, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
            OutputString = OutputString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
        End If

        ' Override function, type, stagnation, value, units and at-steady flag, then Cv/Kv from
        ' table, the closing and opening rate flags and the rate points (4 fields each) after their
        ' count.
        CompareValveFields(ActionType, 6 + 1 + 2, 90, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
        CompareValveCountedEntries(ActionType, 4, 100, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)

        BuildJctTypeScenarioData = OutputString
    End Function

    Private Sub CompareValveFields(ByVal ActionType As Integer, ByVal NumFields As Integer, ByVal FirstSlot As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, ByRef ScenarioName As String, ByRef OutputString As String)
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

    ''' <summary>
    ''' A count field followed by that many entries of FieldsPerEntry fields each.
    ''' </summary>
    Private Sub CompareValveCountedEntries(ByVal ActionType As Integer, ByVal FieldsPerEntry As Integer, ByVal Slot As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, ByRef ScenarioName As String, ByRef OutputString As String)
        Dim String1 As String = ""
        Dim String2 As String = ""
        Dim CompareResult As Integer
        Dim ParentCompareResult As Integer
        Dim DataSource As datasourceEnum
        Dim ScenarioLastEntry As Integer
        Dim ParentLastEntry As Integer
        Dim KeepField As Integer
        Dim EntryNumber As Integer

        GetStringData(ScenarioString, IPos, SepType, String1, CompareResult, True)
        GetStringData(ParentString, ParentPos, SepType, String2, ParentCompareResult, True)
        SetCounterFieldInfo(ActionType, 1, ScenarioLastEntry, IPos, ScenarioString, ParentLastEntry, ParentPos, ParentString, SepType, String1, String2, CompareResult, KeepField, 0)
        CompareDataString(ActionType, OutputString, String1, String2, DataSource, JctTypeDataSource, CompareResult, ParentCompareResult, KeepField)
        If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(Slot, ScenarioName)
        EntryNumber = 1
        CompareVariableDataString(ActionType, 1, EntryNumber, FieldsPerEntry, OutputString, ScenarioLastEntry, IPos, ScenarioString, ParentLastEntry, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, KeepField, False, -999)
    End Sub

End Class
