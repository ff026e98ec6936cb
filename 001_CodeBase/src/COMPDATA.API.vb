' Maps values of the program's automation interface onto the program's own database and change
' codes. One function turns a database index into that database's source type. One sub writes into
' SetInfo the change code that matches a set request's kind and parameter data type.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module COMPDATA

    ' Material Manager Stuff
    Friend Function GetMatDBSourceType(ByVal LocalMSTSourceDBIndex As Integer) As DatabaseObject.dbsourcetypeEnum
        ' Only indexes from 1 to NumDatabases read DatabaseObj; 0, a negative index or one past
        ' the count is reported as a local user source.
        If (LocalMSTSourceDBIndex > 0 And LocalMSTSourceDBIndex <= NumDatabases) Then
            Return DatabaseObj(LocalMSTSourceDBIndex).DBSourceType
        Else
            Return DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
        End If
    End Function

    '''<summary>Maps API Change Type to Change Code Enum Values </summary>
    Friend Sub MapAPIChangeTypeToChangeCodeEnum(ByRef SetInfo As FileIO_Mod.APISetInfo)
        ' The set kind and the data type together choose the code; -1 means there is no
        ' equivalent, as for a percentage change of a String or Integer or for an unlisted set
        ' kind.
        Select Case SetInfo.SetType
            Case AFTAPI.SetType.SetEqualTo
                ' Option Compare Text makes these data type tests case-insensitive. An unlisted
                ' type leaves ChangeCodeEquivalentID unchanged.
                If SetInfo.ParamInfo.DataType = "String" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngSetStringTo
                ElseIf SetInfo.ParamInfo.DataType = "Single" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngSetEqualTo
                ElseIf SetInfo.ParamInfo.DataType = "Integer" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngSetIntegerTo
                End If
            Case AFTAPI.SetType.AddTo
                If SetInfo.ParamInfo.DataType = "String" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngAddString
                ElseIf SetInfo.ParamInfo.DataType = "Single" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngAddValue
                ElseIf SetInfo.ParamInfo.DataType = "Integer" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngAddIntegerValue
                End If
            Case AFTAPI.SetType.ChangeByPercentage
                If SetInfo.ParamInfo.DataType = "String" Then
                    SetInfo.ChangeCodeEquivalentID = -1
                ElseIf SetInfo.ParamInfo.DataType = "Single" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngAddValuePct
                ElseIf SetInfo.ParamInfo.DataType = "Integer" Then
                    SetInfo.ChangeCodeEquivalentID = -1
                End If
            Case Else
                SetInfo.ChangeCodeEquivalentID = -1
        End Select
    End Sub

End Module
