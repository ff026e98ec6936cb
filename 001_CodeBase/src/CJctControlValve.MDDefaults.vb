Option Strict Off
Option Explicit On

Partial Friend Class CJctControlValve

    ''' <summary>
    ''' The MD list is the first NumBefore common entries, the valve type, control setting and fully
    ''' open loss, then the next NumAfter common entries.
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
        ' The codes FillJctTypeMDSelection offers for Control Valve Type, Control Setting and
        ' Fully Open Loss.
        mvarMDParameters(NumBefore + 1) = 102
        mvarMDParameters(NumBefore + 2) = 103
        mvarMDParameters(NumBefore + 3) = 105
        For iCount = 1 To NumAfter
            mvarMDParameters(NumBefore + NumType + iCount) = CommonArray(NumBefore + iCount)
        Next iCount
    End Sub

End Class
