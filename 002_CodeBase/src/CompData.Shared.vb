'MODULE TITLE:   Component data (shared piece)
'DESCRIPTION:    The members of CompData that both programs use.
'                Compiled by the viewer (002) and the main program (001).
Partial Module CompData

    Friend Function GenerateNumberFormat(MinimumValue As Double, MaximumValue As Double, MinimumDigits As Integer) As String
        Dim IteratorA As Integer
        Dim IteratorB As Integer
        Dim IteratorC As Integer
        Dim IteratorD As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim Exponent As Integer
        Dim FormatString As String
        Dim MinimumExponent As Integer
        Dim MinValueExponent As Integer

        If EXE_Mode Then On Error Resume Next

        Exponent = OutputData.Exponential
        ' Override for decimal alignment is not enabled
        If OutputData.DecAlign = 1 Then ' Only allow global decimal alignment
            ' Global alignment only: k and l stay 0, so j is just MinimumDigits.
            j = MinimumDigits
            k = 0
        Else
            ' Decimal alignment allowed, set up to use largest exponent in the
            ' given range of values (if it is within the user-set limit).
            If (MaximumValue <> 0) And (Not Double.IsNaN(MaximumValue)) And (Not Double.IsInfinity(MaximumValue)) Then
                ' 2.302585 is ln 10, so k is floor(log10|max|). The 1.00001 nudge keeps exact
                ' powers of ten from rounding down a decade. For example, max = 1234 gives k = 3
                ' and min = 0.05 gives l = -2.
                k = Int(Math.Log(Math.Abs(MaximumValue) * 1.00001) / 2.302585)
            Else
                ' Zero, NaN or infinite maxima have no logarithm, so fall back to one decade.
                k = 1 ' Force a sensible number if maximum (and minimum) value is zero.
            End If

            If (MinimumValue <> 0) And (Not Double.IsNaN(MinimumValue)) And (Not Double.IsInfinity(MinimumValue)) Then
                l = Int(Math.Log(Math.Abs(MinimumValue) * 1.00001) / 2.302585)
            Else
                ' An unusable minimum takes the maximum's decade, so the spread is zero.
                l = k
            End If

            'Both max and min value are set 0 in the instance
            'that the list of values contains only water at 32F.
            If MaximumValue = 0 And MinimumValue = 0 Then
                l = k
            End If

            MinimumExponent = k
            MinValueExponent = l

            ' Widen by the decade spread. With MinimumDigits = 4, k = 3 and l = -2, j = 4 + 3 + 2
            ' = 9 digits.
            j = MinimumDigits + MinimumExponent - MinValueExponent ' Adjust column width to accomodate max exponent
            If OutputData.DecAlign >= 2 Then ' Minimum required for global decimal alignment
                ' A spread wider than the user's limit drops alignment. DecAlign 2 reverts to
                ' plain digits, and any higher value forces exponential.
                If k - l > OutputData.Limit Then
                    If OutputData.DecAlign = 2 Then ' Use decimal alignment except when exceeding the exponent limit
                        j = MinimumDigits
                        k = 0
                    Else ' Use exponential format if exceeding the exponent limit
                        j = MinimumDigits
                        Exponent = -1
                    End If
                End If
            End If
        End If


        ' Tiny values (below 0.01) and forced exponential share the mantissa form, with
        ' MinimumDigits significant digits.
        If Exponent <> 0 Or k <= -3 Then
            FormatString = "{0:0."
            For IteratorA = 1 To MinimumDigits - 1
                FormatString = FormatString & "0"
            Next IteratorA
            FormatString = FormatString & "E+00"
        ElseIf k - l >= 8 Then
            FormatString = "{0:0."
            For IteratorB = 1 To MinimumDigits - 1
                FormatString = FormatString & "0"
            Next IteratorB
            FormatString = FormatString & "E+00"
        ElseIf k < 0 Then
            FormatString = "{0:0."
            ' Negative k yields j - k - 1 decimals.
            For IteratorC = 1 To j - k - 1
                FormatString = FormatString & "0"
            Next IteratorC
        ElseIf k >= 9 Then
            FormatString = "{0:0."
            For IteratorD = 1 To MinimumDigits - 1
                FormatString = FormatString & "0"
            Next IteratorD
            FormatString = FormatString & "E+00"
        Else
            ' Builds k '#' placeholders with a group comma every three from the right, then "0".
            ' For example, k = 4 and j = 6 give "{0:#,###0.0}".
            FormatString = "{0:"
            For IteratorA = 1 To k
                FormatString = FormatString & "#"
                If (IteratorA <> k) And ((k - IteratorA) Mod 3 = 0) Then
                    FormatString = FormatString & ","
                End If
            Next IteratorA
            FormatString = FormatString & "0"
            If j > k Then
                FormatString = FormatString & "."
                For IteratorA = 1 To j - k - 1
                    FormatString = FormatString & "0"
                Next IteratorA
            End If
        End If
        FormatString = FormatString & "}"
        GenerateNumberFormat = FormatString

    End Function

End Module
