Option Strict Off
Option Explicit On

Partial Friend Class CJctTank

    Public Sub ClearAllJctTypeMDParams()
        If (EXE_Mode) Then On Error Resume Next

        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)
    End Sub

    ''' <summary>
    ''' The MD list is the first NumBefore common entries, the tank's fluid, pressure and
    ''' temperature, then the next NumAfter common entries.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        Dim iCount As Integer
        Const NumType As Integer = 3

        If (EXE_Mode) Then On Error Resume Next

        mvarNumMDParameters = NumBefore + NumType + NumAfter

        ReDim mvarMDParameters(mvarNumMDParameters)
        For iCount = 1 To NumBefore
            mvarMDParameters(iCount) = CommonArray(iCount)
        Next iCount
        ' The codes FillJctTypeMDSelection offers for Fluid Name, Pressure and Temperature.
        mvarMDParameters(NumBefore + 1) = 110
        mvarMDParameters(NumBefore + 2) = 103
        mvarMDParameters(NumBefore + 3) = 105
        For iCount = 1 To NumAfter
            mvarMDParameters(NumBefore + NumType + iCount) = CommonArray(NumBefore + iCount)
        Next iCount
    End Sub

    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        'recording the scenario from which the data originated is disabled
        If EXE_Mode Then On Error Resume Next
    End Sub

End Class
