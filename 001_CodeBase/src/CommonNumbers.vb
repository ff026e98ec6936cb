'MODULE TITLE:   Common Numbers
'DESCRIPTION:    Number helpers used throughout the program.
Partial Module CommonNumbers

    Friend Sub Incr(ByRef Number As Integer)
        Number = Number + 1
    End Sub

    Friend Function Sqrt(ByVal Number As Double) As Double
        Return System.Math.Sqrt(Number)
    End Function

    ' Returns 1, -1 or, for zero, 0 (1 when ZeroIsPositive).
    Friend Function Sign(ByVal Number As Double, Optional ByVal ZeroIsPositive As Boolean = False) As Integer
        If Number > 0 Then
            Return 1
        ElseIf Number < 0 Then
            Return -1
        ElseIf ZeroIsPositive Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ' Nearest whole number (RoundValue False cuts off the fraction).
    Friend Function NearLong(ByVal Number As Double, Optional ByVal RoundValue As Boolean = True) As Long
        If RoundValue Then
            Return CLng(System.Math.Round(Number, System.MidpointRounding.AwayFromZero))
        Else
            Return CLng(Fix(Number))
        End If
    End Function

    Friend Function NearInteger(ByVal Number As Double, Optional ByVal RoundValue As Boolean = True) As Integer
        Return CInt(NearLong(Number, RoundValue))
    End Function

    ' Bits are numbered from 1 (value 1). GetBit returns 1 when the bit is set, else 0, so the result
    ' can be given to a CheckState.
    Friend Function GetBit(ByVal BitNumber As Integer, ByVal Flags As Integer) As Integer
        If (Flags And (1 << (BitNumber - 1))) <> 0 Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ' Sets bit BitNumber of Flags to BitValue (0 clears it, anything else sets it).
    Friend Sub PutBit(ByVal BitValue As Integer, ByVal BitNumber As Integer, ByRef Flags As Integer)
        If BitValue = 0 Then
            Flags = Flags And Not (1 << (BitNumber - 1))
        Else
            Flags = Flags Or (1 << (BitNumber - 1))
        End If
    End Sub

    ' Writes a Boolean as "True" or "False" whatever the language settings, for CBoolean to read back.
    Friend Function CBooleanWrite(ByVal InString As String) As String
        If CBoolean(InString) Then
            Return "True"
        Else
            Return "False"
        End If
    End Function

    ' Number written with the output number format for values from Low to High; Digits -1 takes
    ' the output preference's digits.
    Friend Function FormattedNumber(ByVal Number As Double, ByVal Low As Double, ByVal High As Double, Optional ByVal Digits As Integer = -1) As String
        If Digits < 0 Then Digits = OutputData.Digits
        Return Format(Number, GenerateNumberFormat(Low, High, Digits))
    End Function

    Friend Sub SwapIntegers(ByRef Number1 As Integer, ByRef Number2 As Integer)
        Dim Temp As Integer = Number1
        Number1 = Number2
        Number2 = Temp
    End Sub

End Module
