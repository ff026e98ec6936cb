'MODULE TITLE:   Common Strings (data string fields)
'DESCRIPTION:    Fields of the comma-separated data strings of the model's objects, and the
'                parenthesised ending of a name.
Partial Module CommonStrings

    ' The text inside the last pair of parentheses at the end of InString ("Foam (MyDB)" gives
    ' "MyDB"); the trimmed InString itself when it does not end with such a pair.
    Friend Function GetEndParentheticalString(ByVal InString As String) As String
        Dim OpenPos As Integer
        If InString Is Nothing Then Return ""
        InString = Trim(InString)
        If Not InString.EndsWith(")") Then Return InString
        OpenPos = InStrRev(InString, "(")
        If OpenPos = 0 Then Return InString
        Return Mid(InString, OpenPos + 1, Len(InString) - OpenPos - 1)
    End Function

    ' InString with its field FieldNum (1 = first, fields split by the separator SepType
    ' stands for) emptied; a field past the end leaves the string as it is.
    Friend Function NullFieldInString(ByVal InString As String, ByVal FieldNum As Integer, ByVal SepType As Integer) As String
        Dim Separator As String = GetSepTypeCharacter(SepType)
        If InString Is Nothing Or FieldNum < 1 Then Return InString
        Dim Fields() As String = Strings.Split(InString, Separator)
        If FieldNum > Fields.Length Then Return InString
        Fields(FieldNum - 1) = ""
        Return Strings.Join(Fields, Separator)
    End Function

    ' A counter field of a scenario data string tells how many entries of the variable block
    ' after it follow (CompareVariableDataString). ScenarioField and ParentField are the counter
    ' fields just read, ScenarioFlag the error flag GetStringData gave the scenario's: an empty
    ' scenario field (-1) means the scenario has as many entries as the parent, a field past the
    ' end of the string (1) that it has none. ScenarioCount and ParentCount receive the counts,
    ' as CompareVariableDataString takes them; a count below zero is kept only when KeepNegative
    ' is 1 (the raw data ranges, BuildRawDataScenarioData), otherwise it counts as none.
    ' FieldsPerEntry, as its callers pass it, does not change the counts.
    ' KeepField turns 1 when the two counts differ, so that the counter is written even in a
    ' reduced string and the entries are not paired; otherwise 0. The string pointers are not
    ' moved.
    Friend Sub SetCounterFieldInfo(ByVal ActionType As Integer, ByVal FieldsPerEntry As Integer, ByRef ScenarioCount As Integer, ByRef ScenarioPos As Integer, ByVal ScenarioString As String, ByRef ParentCount As Integer, ByRef ParentPos As Integer, ByVal ParentString As String, ByVal SepType As Integer, ByRef ScenarioField As String, ByRef ParentField As String, ByRef ScenarioFlag As Integer, ByRef KeepField As Integer, ByVal KeepNegative As Integer)
        ParentCount = 0
        If Len(ParentField) > 0 Then ParentCount = CInt(Val(ParentField))
        If ScenarioFlag = 1 Then
            ScenarioCount = 0
        ElseIf Len(ScenarioField) > 0 Then
            ScenarioCount = CInt(Val(ScenarioField))
        Else
            ScenarioCount = ParentCount
        End If
        If ScenarioCount < 0 And KeepNegative <> 1 Then ScenarioCount = 0
        If ParentCount < 0 And KeepNegative <> 1 Then ParentCount = 0

        If ScenarioCount <> ParentCount Then
            KeepField = 1
        Else
            KeepField = 0
        End If
    End Sub

End Module
