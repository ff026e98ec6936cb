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

    ' Number written with the output number format for values from Low to High (a composite
    ' format, "{0:...}"); Digits -1 takes the output preference's digits.
    Friend Function FormattedNumber(ByVal Number As Double, ByVal Low As Double, ByVal High As Double, Optional ByVal Digits As Integer = -1) As String
        If Digits < 0 Then Digits = OutputData.Digits
        Return String.Format(GenerateNumberFormat(Low, High, Digits), Number)
    End Function

    Friend Sub SwapIntegers(ByRef Number1 As Integer, ByRef Number2 As Integer)
        Dim Temp As Integer = Number1
        Number1 = Number2
        Number2 = Temp
    End Sub

    ' The largest (MaxFlag) or smallest (MinFlag) of the first NumValues values, counted from 1
    ' when the array has room for that and from 0 otherwise; Index tells which it was.
    Friend Function MaxMinSet(ByVal NumValues As Integer, ByVal Values As Object, ByVal MaxMin As MaxMinEnum, Optional ByRef Index As Integer = 0) As Double
        Dim First, Last, i As Integer
        Dim Result As Double
        If NumValues <= 0 OrElse Values Is Nothing Then
            Index = -1
            Return 0
        End If
        If UBound(Values) >= NumValues Then First = 1 Else First = LBound(Values)
        Last = System.Math.Min(First + NumValues - 1, UBound(Values))
        Index = First
        Result = CDbl(Values(First))
        For i = First + 1 To Last
            If (MaxMin = MaxMinEnum.MaxFlag And CDbl(Values(i)) > Result) Or (MaxMin = MaxMinEnum.MinFlag And CDbl(Values(i)) < Result) Then
                Result = CDbl(Values(i))
                Index = i
            End If
        Next i
        Return Result
    End Function

    ' A global change applied to one value: ChangeCode (ChangeCodeEnum) sets it to NewValue, adds
    ' NewValue or changes it by NewValue percent. ErrorCode turns to chngerrChangeTypeInvalid
    ' for a code that does not fit the kind of value.
    Friend Sub ChangeSingleValue(ByVal ChangeCode As Integer, ByVal NewValue As Single, ByRef Value As Single, ByRef ErrorCode As Integer)
        Select Case ChangeCode
            Case ChangeCodeEnum.chngSetEqualTo
                Value = NewValue
            Case ChangeCodeEnum.chngAddValue
                Value = Value + NewValue
            Case ChangeCodeEnum.chngAddValuePct
                Value = Value * (1 + NewValue / 100)
            Case Else
                ErrorCode = ChangeObjErrorEnum.chngerrChangeTypeInvalid
                Exit Sub
        End Select
        ErrorCode = ChangeObjErrorEnum.chngerrNone
    End Sub

    Friend Sub ChangeIntegerValue(ByVal ChangeCode As Integer, ByVal NewValue As Integer, ByRef Value As Integer, ByRef ErrorCode As Integer)
        Select Case ChangeCode
            Case ChangeCodeEnum.chngSetIntegerTo, ChangeCodeEnum.chngSetEqualTo
                Value = NewValue
            Case ChangeCodeEnum.chngAddIntegerValue, ChangeCodeEnum.chngAddValue
                Value = Value + NewValue
            Case Else
                ErrorCode = ChangeObjErrorEnum.chngerrChangeTypeInvalid
                Exit Sub
        End Select
        ErrorCode = ChangeObjErrorEnum.chngerrNone
    End Sub

    ' Sets the text, adds NewValue at its end, or deletes every NewValue from it.
    Friend Sub ChangeStringValue(ByVal ChangeCode As Integer, ByVal NewValue As String, ByRef Value As String, ByRef ErrorCode As Integer)
        If Value Is Nothing Then Value = ""
        Select Case ChangeCode
            Case ChangeCodeEnum.chngSetStringTo
                Value = NewValue
            Case ChangeCodeEnum.chngAddString
                Value = Value & NewValue
            Case ChangeCodeEnum.chngDeleteString
                If Len(NewValue) > 0 Then Value = Value.Replace(NewValue, "")
            Case Else
                ErrorCode = ChangeObjErrorEnum.chngerrChangeTypeInvalid
                Exit Sub
        End Select
        ErrorCode = ChangeObjErrorEnum.chngerrNone
    End Sub

    Friend Sub SwapSingle(ByRef Number1 As Single, ByRef Number2 As Single)
        Dim Temp As Single = Number1
        Number1 = Number2
        Number2 = Temp
    End Sub

    ' Sorts Keys(1 to NumItems) in ascending order (Descending: the other way) and moves Data(1 to
    ' NumItems) with them, so that Data(i) stays with its key.
    Friend Sub Sort_Integer_Array_With_IntegerData(ByRef Keys() As Integer, ByRef Data() As Integer, ByVal NumItems As Integer, Optional ByVal Descending As Boolean = False)
        Dim i, j, Key, Item As Integer
        For i = 2 To NumItems
            Key = Keys(i)
            Item = Data(i)
            j = i - 1
            Do While j >= 1 AndAlso If(Descending, Keys(j) < Key, Keys(j) > Key)
                Keys(j + 1) = Keys(j)
                Data(j + 1) = Data(j)
                j -= 1
            Loop
            Keys(j + 1) = Key
            Data(j + 1) = Item
        Next i
    End Sub

    ' The keys the two lists share: CommonCount of them, in CommonKeys.
    Friend Sub CompareLists(ByVal List1 As SortedList(Of Integer, Integer), ByVal List2 As SortedList(Of Integer, Integer), ByRef CommonCount As Integer, ByRef CommonKeys() As Integer)
        Dim Common As New List(Of Integer)
        For Each Key As Integer In List1.Keys
            If List2.ContainsKey(Key) Then Common.Add(Key)
        Next
        CommonCount = Common.Count
        CommonKeys = Common.ToArray()
    End Sub

    ' The line through (X1, Y1) and (X2, Y2): Y = Intercept + Slope * X.
    Friend Sub GetStraightLineEqn(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double, ByRef Intercept As Double, ByRef Slope As Double)
        If X2 = X1 Then
            Slope = 0
        Else
            Slope = (Y2 - Y1) / (X2 - X1)
        End If
        Intercept = Y1 - Slope * X1
    End Sub

    ' The pump's runout flow: the first positive flow where the head curve (constants 0 up of a
    ' polynomial of order Order) falls to zero, found by stepping out and halving; -1 when the head
    ' does not fall to zero.
    Friend Function FindPumpCurveZero(ByVal Consts() As Single, ByVal Order As Integer) As Single
        Dim Lower As Double = 0
        Dim Upper As Double = 1
        Dim Middle As Double
        If Consts Is Nothing Then Return -1
        Order = System.Math.Min(Order, UBound(Consts))
        If PumpHead(Consts, Order, 0) <= 0 Then Return -1
        Do While PumpHead(Consts, Order, Upper) > 0
            Lower = Upper
            Upper = Upper * 2
            If Upper > 1.0E+15 Then Return -1
        Loop
        For i As Integer = 1 To 100
            Middle = (Lower + Upper) / 2
            If PumpHead(Consts, Order, Middle) > 0 Then Lower = Middle Else Upper = Middle
        Next i
        Return CSng((Lower + Upper) / 2)
    End Function

    Private Function PumpHead(ByVal Consts() As Single, ByVal Order As Integer, ByVal Flow As Double) As Double
        Dim Head As Double = 0
        For i As Integer = Order To 0 Step -1
            Head = Head * Flow + Consts(i)
        Next i
        Return Head
    End Function

End Module
