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
    ' end of the string (1) that it has none. ScenarioLastEntry and ParentLastEntry receive the
    ' numbers of the last entries when they are numbered from FirstEntry, as
    ' CompareVariableDataString takes them; counts below MinimumCount are raised to it.
    ' KeepField turns 1 when the two counts differ, so that the counter is written even in a
    ' reduced string and the entries are not paired; otherwise 0. The string pointers are not
    ' moved.
    Friend Sub SetCounterFieldInfo(ByVal ActionType As Integer, ByVal FirstEntry As Integer, ByRef ScenarioLastEntry As Integer, ByRef ScenarioPos As Integer, ByVal ScenarioString As String, ByRef ParentLastEntry As Integer, ByRef ParentPos As Integer, ByVal ParentString As String, ByVal SepType As Integer, ByRef ScenarioField As String, ByRef ParentField As String, ByRef ScenarioFlag As Integer, ByRef KeepField As Integer, ByVal MinimumCount As Integer)
        Dim ScenarioCount As Integer
        Dim ParentCount As Integer

        If Len(ParentField) > 0 Then ParentCount = CInt(Val(ParentField))
        If ScenarioFlag = 1 Then
            ScenarioCount = 0
        ElseIf Len(ScenarioField) > 0 Then
            ScenarioCount = CInt(Val(ScenarioField))
        Else
            ScenarioCount = ParentCount
        End If
        If ScenarioCount < MinimumCount Then ScenarioCount = MinimumCount
        If ParentCount < MinimumCount Then ParentCount = MinimumCount
        If ScenarioCount < 0 Then ScenarioCount = 0
        If ParentCount < 0 Then ParentCount = 0

        ScenarioLastEntry = FirstEntry + ScenarioCount - 1
        ParentLastEntry = FirstEntry + ParentCount - 1
        If ScenarioCount <> ParentCount Then
            KeepField = 1
        Else
            KeepField = 0
        End If
    End Sub

End Module
