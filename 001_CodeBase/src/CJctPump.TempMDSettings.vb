Option Strict Off
Option Explicit On

Partial Friend Class CJctPump

    Public Sub ClearAllJctTypeMDParams()
        If (EXE_Mode) Then On Error Resume Next

        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)
    End Sub

    ''' <summary>
    ''' Keeps a copy of the MD list that ResetJctTypeMDToTempSettings can put back.
    ''' </summary>
    Public Sub MakeTempJctTypeMDSettings()
        Dim i As Integer
        If (EXE_Mode) Then On Error Resume Next

        mvarMDStore = Nothing
        mvarMDStore = New CDynArray

        For i = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(i), -1)
        Next i
    End Sub

    ''' <summary>
    ''' Rebuilds the MD list from the copy taken by MakeTempJctTypeMDSettings. ClearTempOnly drops
    ''' the copy without restoring it.
    ''' </summary>
    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        Dim iParam As Integer
        Dim Param As Integer

        If (EXE_Mode) Then On Error Resume Next

        If ClearTempOnly Then
            mvarMDStore = Nothing
            Exit Sub
        End If

        Call ClearAllJctTypeMDParams()

        With mvarMDStore
            For iParam = 1 To .NumElements
                Param = mvarMDStore(iParam)
                Call SetJctTypeMDParam(Param, True)
            Next iParam
        End With
    End Sub

    ''' <summary>
    ''' Every field of the pump data is custom data, so the string is kept whole.
    ''' </summary>
    Public Function RemoveNonCustomData(ByRef InString As String) As String
        If (EXE_Mode) Then On Error Resume Next
        RemoveNonCustomData = InString
    End Function

End Class
