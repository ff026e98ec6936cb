Partial Module ASMEMod97

    ''' <summary>
    ''' Returns density as 1 / Vbar, where Vbar is a term sum times a scale. Only Region 3 with
    ''' Property2 3 or 6 and SubRegion 4 or 5 sets Vbar. Every other mix leaves Vbar at 0, and
    ''' Double division 1 / 0 returns +Infinity rather than raising an error.
    ''' </summary>
    Private Function GetDasmeFromBackwardEquations( _
        ByRef Pressure As Double, _
        ByRef Property2 As Integer, _
        ByRef Property2Value As Double, _
        ByRef Region As Integer) As Double

        Dim i As Integer
        Dim SubRegion As Integer
        Dim Vbar As Double
        ' With EXE_Mode set, any exception (for example, an unloaded table) skips only the failing
        ' statement. The partial or zero Vbar is then still used. Otherwise the exception reaches
        ' the caller.
        If EXE_Mode = True Then On Error Resume Next

        Select Case Property2
            Case 3
                Select Case Region
                    Case 3
                        ' The subregion must be found before the table is loaded, because
                        ' SetDensityBackwardEquationConstantValues picks its coefficients from it.
                        SubRegion = GetSubRegion97(Region, 1, Pressure, Property2, Property2Value)
                        SetDensityBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Select Case SubRegion
                            Case 4
                                Vbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Example with Pressure 25 and Property2Value 1800: the bases
                                    ' are 25 / 100 + 0.128 = 0.378 and 1800 / 2100 - 0.727 =
                                    ' 0.130. CapI_bw goes down to -12, so the first base must stay
                                    ' non-zero, which holds for any Pressure >= 0.
                                    Vbar = Vbar + SmallN_bw(i) * (((Pressure / 100) + 0.128) ^ CapI_bw(i)) _
                                        * ((Property2Value / HStar3_BWVPHa) - 0.727) ^ CapJ_bw(i)
                                Next i
                                ' Scaling is applied once to the finished sum, so the result is 1
                                ' / (0.0028 * sum).
                                Vbar = 0.0028 * Vbar
                            Case 5
                                Vbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Subregion 5 uses its own offsets and divisor. With Pressure
                                    ' 25 and Property2Value 2500, the bases are 0.3161 and 0.1729.
                                    Vbar = Vbar + SmallN_bw(i) * (((Pressure / 100) + 0.0661) ^ CapI_bw(i)) * ((Property2Value / 2800) - 0.72) ^ CapJ_bw(i)
                                Next i
                                Vbar = 0.0088 * Vbar
                        End Select
                End Select
            Case 6
                Select Case Region
                    Case 3
                        SubRegion = GetSubRegion97(Region, 1, Pressure, Property2, Property2Value)
                        SetDensityBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Select Case SubRegion
                            Case 4
                                Vbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Example with Pressure 25 and Property2Value 4.0: the bases
                                    ' are 0.25 + 0.187 = 0.437 and 4.0 / 4.4 - 0.755 = 0.154.
                                    Vbar = Vbar + SmallN_bw(i) * (((Pressure / 100) + 0.187) ^ CapI_bw(i)) * ((Property2Value / 4.4) - 0.755) ^ CapJ_bw(i)
                                Next i
                                Vbar = 0.0028 * Vbar
                            Case 5
                                Vbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    Vbar = Vbar + SmallN_bw(i) * (((Pressure / 100) + 0.298) ^ CapI_bw(i)) * ((Property2Value / 5.3) - 0.816) ^ CapJ_bw(i)
                                Next i
                                Vbar = 0.0088 * Vbar
                        End Select
                End Select
        End Select
        ' No guard here: a zero Vbar gives +Infinity, and a negative sum gives a negative density.
        Return 1 / Vbar

    End Function
    ''' <summary>
    ''' Boundary enthalpy from entropy as 1700 times a six-term sum. The coefficient tables are
    ''' local and rebuilt on every call, so this function never touches the shared _bw arrays.
    ''' </summary>
    Private Function GetH13Boundary( _
        ByRef Entropy As Double) As Double

        Dim Option_Renamed As Integer
        Dim CapI(6) As Integer
        Dim CapJ(6) As Integer
        Dim Ni(6) As Double
        If EXE_Mode = True Then On Error Resume Next
        ' Index 0 of CapI, CapJ and Ni is unused, and the loop runs from 1 to 6.
        CapI(1) = 0
        CapI(2) = 1
        CapI(3) = 1
        CapI(4) = 3
        CapI(5) = 5
        CapI(6) = 6
        CapJ(1) = 0
        ' Negative CapJ values divide by powers of Entropy / 3.8 - 0.864. At Entropy = 3.2832 that
        ' base is 0, and the sum becomes infinite or NaN.
        CapJ(2) = -2
        CapJ(3) = 2
        CapJ(4) = -12
        CapJ(5) = -4
        CapJ(6) = -3
        Ni(1) = 0.913965547600543
        Ni(2) = -0.0000430944856041991
        Ni(3) = 60.3235694765419
        Ni(4) = 0.00000000000000000117518273082168
        Ni(5) = 0.220000904781292
        Ni(6) = -69.0815545851641
        Dim n As Double = 0
        For Option_Renamed = 1 To 6
            ' Example with Entropy 3.5: the bases are 0.92105 - 0.884 = 0.03705 and 0.92105 -
            ' 0.864 = 0.05705. Terms with a 0 exponent contribute their Ni value unchanged,
            ' because x ^ 0 is 1.
            n = n + _
                Ni(Option_Renamed) * ((Entropy / 3.8) - 0.884) ^ CapI(Option_Renamed) * _
                 ((Entropy / 3.8) - 0.864) ^ CapJ(Option_Renamed)
        Next Option_Renamed
        ' Scale the dimensionless sum by 1700 to get the boundary enthalpy.
        n = 1700 * n
        Return n
    End Function
    ''' <summary>
    ''' Loads the shared density tables for region 3 only, with Property_Renamed 3 or 6 and
    ''' SubRegion 4 or 5. Any other mix leaves the tables from the previous call untouched. ReDim
    ''' without Preserve discards the old contents first.
    ''' </summary>
    Private Sub SetDensityBackwardEquationConstantValues( _
        ByRef CurrentRegion As Integer, _
        ByRef Property_Renamed As Integer, _
        Optional ByRef SubRegion As Integer = 0)

        If EXE_Mode = True Then On Error Resume Next
        Select Case CurrentRegion
            Case 3
                Select Case Property_Renamed
                    Case 3
                        Select Case SubRegion
                            'Subregion A
                            Case 4
                                ' This count must match the last index filled in all three arrays.
                                ' Adding or removing a term means changing it as well.
                                NumBackwardEqConstantValues = 32
                                ' ReDim to N creates N + 1 elements (0 to N), which leaves room
                                ' for 1-based filling.
                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)
                                ' Entries with the same index across CapI_bw, CapJ_bw and
                                ' SmallN_bw form one term, n * a ^ I * b ^ J. Reordering one array
                                ' without the others breaks every term.
                                CapI_bw(1) = -12
                                CapI_bw(2) = -12
                                CapI_bw(3) = -12
                                CapI_bw(4) = -12
                                CapI_bw(5) = -10
                                CapI_bw(6) = -10
                                CapI_bw(7) = -10
                                CapI_bw(8) = -8
                                CapI_bw(9) = -8
                                CapI_bw(10) = -6
                                CapI_bw(11) = -6
                                CapI_bw(12) = -6
                                CapI_bw(13) = -4
                                CapI_bw(14) = -4
                                CapI_bw(15) = -3
                                CapI_bw(16) = -2
                                CapI_bw(17) = -2
                                CapI_bw(18) = -1
                                CapI_bw(19) = -1
                                CapI_bw(20) = -1
                                CapI_bw(21) = -1
                                CapI_bw(22) = 0
                                CapI_bw(23) = 0
                                CapI_bw(24) = 1
                                CapI_bw(25) = 1
                                CapI_bw(26) = 1
                                CapI_bw(27) = 2
                                CapI_bw(28) = 2
                                CapI_bw(29) = 3
                                CapI_bw(30) = 4
                                CapI_bw(31) = 5
                                CapI_bw(32) = 8

                                CapJ_bw(1) = 6
                                CapJ_bw(2) = 8
                                CapJ_bw(3) = 12
                                CapJ_bw(4) = 18
                                CapJ_bw(5) = 4
                                CapJ_bw(6) = 7
                                CapJ_bw(7) = 10
                                CapJ_bw(8) = 5
                                CapJ_bw(9) = 12
                                CapJ_bw(10) = 3
                                CapJ_bw(11) = 4
                                CapJ_bw(12) = 22
                                CapJ_bw(13) = 2
                                CapJ_bw(14) = 3
                                CapJ_bw(15) = 7
                                CapJ_bw(16) = 3
                                CapJ_bw(17) = 16
                                CapJ_bw(18) = 0
                                CapJ_bw(19) = 1
                                CapJ_bw(20) = 2
                                CapJ_bw(21) = 3
                                CapJ_bw(22) = 0
                                CapJ_bw(23) = 1
                                CapJ_bw(24) = 0
                                CapJ_bw(25) = 1
                                CapJ_bw(26) = 2
                                CapJ_bw(27) = 0
                                CapJ_bw(28) = 2
                                CapJ_bw(29) = 0
                                CapJ_bw(30) = 2
                                CapJ_bw(31) = 2
                                CapJ_bw(32) = 2

                                SmallN_bw(1) = 0.00529944062966028
                                SmallN_bw(2) = -0.170099690234461
                                SmallN_bw(3) = 11.1323814312927
                                SmallN_bw(4) = -2178.98123145125
                                SmallN_bw(5) = -0.000506061827980875
                                SmallN_bw(6) = 0.556495239685324
                                SmallN_bw(7) = -9.43672726094016
                                SmallN_bw(8) = -0.297856807561527
                                SmallN_bw(9) = 93.9353943717186
                                SmallN_bw(10) = 0.0192944939465981
                                SmallN_bw(11) = 0.421740664704763
                                SmallN_bw(12) = -3689141.2628233
                                SmallN_bw(13) = -0.00737566847600639
                                SmallN_bw(14) = -0.354753242424366
                                SmallN_bw(15) = -1.99768169338727
                                SmallN_bw(16) = 1.15456297059049
                                SmallN_bw(17) = 5683.6687581596
                                SmallN_bw(18) = 0.00808169540124668
                                SmallN_bw(19) = 0.172416341519307
                                SmallN_bw(20) = 1.04270175292927
                                SmallN_bw(21) = -0.297691372792847
                                SmallN_bw(22) = 0.560394465163593
                                SmallN_bw(23) = 0.275234661176914
                                SmallN_bw(24) = -0.148347894866012
                                SmallN_bw(25) = -0.0651142513478515
                                SmallN_bw(26) = -2.92468715386302
                                SmallN_bw(27) = 0.0664876096952665
                                SmallN_bw(28) = 3.52335014263844
                                SmallN_bw(29) = -0.0146340792313332
                                SmallN_bw(30) = -2.24503486668184
                                SmallN_bw(31) = 1.10533464706142
                                SmallN_bw(32) = -0.0408757344495612

                                'Subregion B
                            Case 5
                                ' Subregion 5 table for Property_Renamed 3: 30 terms. Indexes 31
                                ' and up from an earlier, larger table are gone after the ReDim.
                                NumBackwardEqConstantValues = 30
                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)
                                CapI_bw(1) = -12
                                CapI_bw(2) = -12
                                CapI_bw(3) = -8
                                CapI_bw(4) = -8
                                CapI_bw(5) = -8
                                CapI_bw(6) = -8
                                CapI_bw(7) = -8
                                CapI_bw(8) = -8
                                CapI_bw(9) = -6
                                CapI_bw(10) = -6
                                CapI_bw(11) = -6
                                CapI_bw(12) = -6
                                CapI_bw(13) = -6
                                CapI_bw(14) = -6
                                CapI_bw(15) = -4
                                CapI_bw(16) = -4
                                CapI_bw(17) = -4
                                CapI_bw(18) = -3
                                CapI_bw(19) = -3
                                CapI_bw(20) = -2
                                CapI_bw(21) = -2
                                CapI_bw(22) = -1
                                CapI_bw(23) = -1
                                CapI_bw(24) = -1
                                CapI_bw(25) = -1
                                CapI_bw(26) = 0
                                CapI_bw(27) = 1
                                CapI_bw(28) = 1
                                CapI_bw(29) = 2
                                CapI_bw(30) = 2

                                CapJ_bw(1) = 0
                                CapJ_bw(2) = 1
                                CapJ_bw(3) = 0
                                CapJ_bw(4) = 1
                                CapJ_bw(5) = 3
                                CapJ_bw(6) = 6
                                CapJ_bw(7) = 7
                                CapJ_bw(8) = 8
                                CapJ_bw(9) = 0
                                CapJ_bw(10) = 1
                                CapJ_bw(11) = 2
                                CapJ_bw(12) = 5
                                CapJ_bw(13) = 6
                                CapJ_bw(14) = 10
                                CapJ_bw(15) = 3
                                CapJ_bw(16) = 6
                                CapJ_bw(17) = 10
                                CapJ_bw(18) = 0
                                CapJ_bw(19) = 2
                                CapJ_bw(20) = 1
                                CapJ_bw(21) = 2
                                CapJ_bw(22) = 0
                                CapJ_bw(23) = 1
                                CapJ_bw(24) = 4
                                CapJ_bw(25) = 5
                                CapJ_bw(26) = 0
                                CapJ_bw(27) = 0
                                CapJ_bw(28) = 1
                                CapJ_bw(29) = 2
                                CapJ_bw(30) = 6

                                SmallN_bw(1) = -0.00000000225196934336318
                                SmallN_bw(2) = 0.0000000140674363313486
                                SmallN_bw(3) = 0.0000023378408528056
                                SmallN_bw(4) = -0.0000331833715229001
                                SmallN_bw(5) = 0.00107956778514318
                                SmallN_bw(6) = -0.271382067378863
                                SmallN_bw(7) = 1.07202262490333
                                SmallN_bw(8) = -0.853821329075382
                                SmallN_bw(9) = -0.0000215214194340526
                                SmallN_bw(10) = 0.00076965608822273
                                SmallN_bw(11) = -0.00431136580433864
                                SmallN_bw(12) = 0.453342167309331
                                SmallN_bw(13) = -0.507749535873652
                                SmallN_bw(14) = -100.475154528389
                                SmallN_bw(15) = -0.219201924648793
                                SmallN_bw(16) = -3.21087965668917
                                SmallN_bw(17) = 607.567815637771
                                SmallN_bw(18) = 0.000557686450685932
                                SmallN_bw(19) = 0.18749904002955
                                SmallN_bw(20) = 0.00905368030448107
                                SmallN_bw(21) = 0.285417173048685
                                SmallN_bw(22) = 0.0329924030996098
                                SmallN_bw(23) = 0.239897419685483
                                SmallN_bw(24) = 4.82754995951394
                                SmallN_bw(25) = -11.8035753702231
                                SmallN_bw(26) = 0.169490044091791
                                SmallN_bw(27) = -0.0179967222507787
                                SmallN_bw(28) = 0.0371810116332674
                                SmallN_bw(29) = -0.0536288335065096
                                SmallN_bw(30) = 1.6069710109252

                        End Select
                    Case 6
                        Select Case SubRegion
                            'Subregion A
                            Case 4
                                ' Subregion 4 table for Property_Renamed 6: 28 terms.
                                NumBackwardEqConstantValues = 28
                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)
                                CapI_bw(1) = -12
                                CapI_bw(2) = -12
                                CapI_bw(3) = -12
                                CapI_bw(4) = -10
                                CapI_bw(5) = -10
                                CapI_bw(6) = -10
                                CapI_bw(7) = -10
                                CapI_bw(8) = -8
                                CapI_bw(9) = -8
                                CapI_bw(10) = -8
                                CapI_bw(11) = -8
                                CapI_bw(12) = -6
                                CapI_bw(13) = -5
                                CapI_bw(14) = -4
                                CapI_bw(15) = -3
                                CapI_bw(16) = -3
                                CapI_bw(17) = -2
                                CapI_bw(18) = -2
                                CapI_bw(19) = -1
                                CapI_bw(20) = -1
                                CapI_bw(21) = 0
                                CapI_bw(22) = 0
                                CapI_bw(23) = 0
                                CapI_bw(24) = 1
                                CapI_bw(25) = 2
                                CapI_bw(26) = 4
                                CapI_bw(27) = 5
                                CapI_bw(28) = 6

                                CapJ_bw(1) = 10
                                CapJ_bw(2) = 12
                                CapJ_bw(3) = 14
                                CapJ_bw(4) = 4
                                CapJ_bw(5) = 8
                                CapJ_bw(6) = 10
                                CapJ_bw(7) = 20
                                CapJ_bw(8) = 5
                                CapJ_bw(9) = 6
                                CapJ_bw(10) = 14
                                CapJ_bw(11) = 16
                                CapJ_bw(12) = 28
                                CapJ_bw(13) = 1
                                CapJ_bw(14) = 5
                                CapJ_bw(15) = 2
                                CapJ_bw(16) = 4
                                CapJ_bw(17) = 3
                                CapJ_bw(18) = 8
                                CapJ_bw(19) = 1
                                CapJ_bw(20) = 2
                                CapJ_bw(21) = 0
                                CapJ_bw(22) = 1
                                CapJ_bw(23) = 3
                                CapJ_bw(24) = 0
                                CapJ_bw(25) = 0
                                CapJ_bw(26) = 2
                                CapJ_bw(27) = 2
                                CapJ_bw(28) = 0

                                SmallN_bw(1) = 79.5544074093975
                                SmallN_bw(2) = -2382.6124298459
                                SmallN_bw(3) = 17681.3100617787
                                SmallN_bw(4) = -0.00110524727080379
                                SmallN_bw(5) = -15.3213833655326
                                SmallN_bw(6) = 297.544599376982
                                SmallN_bw(7) = -35031520.6871242
                                SmallN_bw(8) = 0.277513761062119
                                SmallN_bw(9) = -0.523964271036888
                                SmallN_bw(10) = -148011.182995403
                                SmallN_bw(11) = 1600148.99374266
                                SmallN_bw(12) = 1708023226634.27
                                SmallN_bw(13) = 0.000246866996006494
                                SmallN_bw(14) = 1.6532608479798
                                SmallN_bw(15) = -0.118008384666987
                                SmallN_bw(16) = 2.537986423559
                                SmallN_bw(17) = 0.965127704669424
                                SmallN_bw(18) = -28.2172420532826
                                SmallN_bw(19) = 0.203224612353823
                                SmallN_bw(20) = 1.10648186063513
                                SmallN_bw(21) = 0.52612794845128
                                SmallN_bw(22) = 0.277000018736321
                                SmallN_bw(23) = 1.08153340501132
                                SmallN_bw(24) = -0.0744127885357893
                                SmallN_bw(25) = 0.0164094443541384
                                SmallN_bw(26) = -0.0680468275301065
                                SmallN_bw(27) = 0.025798857610164
                                SmallN_bw(28) = -0.000145749861944416

                            Case 5
                                ' Subregion 5 table for Property_Renamed 6: 31 terms.
                                NumBackwardEqConstantValues = 31
                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)
                                CapI_bw(1) = -12
                                CapI_bw(2) = -12
                                CapI_bw(3) = -12
                                CapI_bw(4) = -12
                                CapI_bw(5) = -12
                                CapI_bw(6) = -12
                                CapI_bw(7) = -10
                                CapI_bw(8) = -10
                                CapI_bw(9) = -10
                                CapI_bw(10) = -10
                                CapI_bw(11) = -8
                                CapI_bw(12) = -5
                                CapI_bw(13) = -5
                                CapI_bw(14) = -5
                                CapI_bw(15) = -4
                                CapI_bw(16) = -4
                                CapI_bw(17) = -4
                                CapI_bw(18) = -4
                                CapI_bw(19) = -3
                                CapI_bw(20) = -2
                                CapI_bw(21) = -2
                                CapI_bw(22) = -2
                                CapI_bw(23) = -2
                                CapI_bw(24) = -2
                                CapI_bw(25) = -2
                                CapI_bw(26) = 0
                                CapI_bw(27) = 0
                                CapI_bw(28) = 0
                                CapI_bw(29) = 1
                                CapI_bw(30) = 1
                                CapI_bw(31) = 2

                                CapJ_bw(1) = 0
                                CapJ_bw(2) = 1
                                CapJ_bw(3) = 2
                                CapJ_bw(4) = 3
                                CapJ_bw(5) = 5
                                CapJ_bw(6) = 6
                                CapJ_bw(7) = 0
                                CapJ_bw(8) = 1
                                CapJ_bw(9) = 2
                                CapJ_bw(10) = 4
                                CapJ_bw(11) = 0
                                CapJ_bw(12) = 1
                                CapJ_bw(13) = 2
                                CapJ_bw(14) = 3
                                CapJ_bw(15) = 0
                                CapJ_bw(16) = 1
                                CapJ_bw(17) = 2
                                CapJ_bw(18) = 3
                                CapJ_bw(19) = 1
                                CapJ_bw(20) = 0
                                CapJ_bw(21) = 1
                                CapJ_bw(22) = 2
                                CapJ_bw(23) = 3
                                CapJ_bw(24) = 4
                                CapJ_bw(25) = 12
                                CapJ_bw(26) = 0
                                CapJ_bw(27) = 1
                                CapJ_bw(28) = 2
                                CapJ_bw(29) = 0
                                CapJ_bw(30) = 2
                                CapJ_bw(31) = 2

                                SmallN_bw(1) = 0.0000591599780322238
                                SmallN_bw(2) = -0.00185465997137856
                                SmallN_bw(3) = 0.0104190510480013
                                SmallN_bw(4) = 0.0059864730203859
                                SmallN_bw(5) = -0.771391189901699
                                SmallN_bw(6) = 1.72549765557036
                                SmallN_bw(7) = -0.000467076079846526
                                SmallN_bw(8) = 0.0134533823384439
                                SmallN_bw(9) = -0.0808094336805495
                                SmallN_bw(10) = 0.508139374365767
                                SmallN_bw(11) = 0.00128584643361683
                                SmallN_bw(12) = -1.63899353915435
                                SmallN_bw(13) = 5.86938199318063
                                SmallN_bw(14) = -2.92466667918613
                                SmallN_bw(15) = -0.00614076301499537
                                SmallN_bw(16) = 5.76199014049172
                                SmallN_bw(17) = -12.1613320606788
                                SmallN_bw(18) = 1.67637540957944
                                SmallN_bw(19) = -7.44135838773463
                                SmallN_bw(20) = 0.0378168091437659
                                SmallN_bw(21) = 4.01432203027688
                                SmallN_bw(22) = 16.0279837479185
                                SmallN_bw(23) = 3.17848779347728
                                SmallN_bw(24) = -3.58362310304853
                                SmallN_bw(25) = -1159952.60446827
                                SmallN_bw(26) = 0.199256573577909
                                SmallN_bw(27) = -0.122270624794624
                                SmallN_bw(28) = -19.1449143716586
                                SmallN_bw(29) = -0.0150448002905284
                                SmallN_bw(30) = 14.6407900162154
                                SmallN_bw(31) = -3.2747778718823

                        End Select
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Temperature from Pressure and a second property. It covers regions 1, 2 and 3 for Property2
    ''' 3 or 6. If no case matches, Tbar stays 0 and 0 is returned. As with density, each branch
    ''' loads its table just before summing.
    ''' </summary>
    Private Function GetTasmeFromBackwardEquations( _
        ByRef Pressure As Double, _
        ByRef Property2 As Integer, _
        ByRef Property2Value As Double, _
        ByRef Region As Integer) As Double

        Dim i As Integer
        Dim SubRegion As Integer
        Dim Tbar As Double
        ' With EXE_Mode set, failing statements are skipped and the partial Tbar is returned.
        If EXE_Mode = True Then On Error Resume Next
        Select Case Property2
            Case 3
                Select Case Region
                    Case 1
                        ' Region 1 has no subregion lookup, so SubRegion is still its default 0
                        ' when passed here.
                        SetTemperatureBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Tbar = 0
                        For i = 1 To NumBackwardEqConstantValues
                            ' Pressure is not shifted, so Pressure 0 with a negative CapI_bw makes
                            ' a term infinite. Example with Property2Value 500: 500 / 2500 + 1 =
                            ' 1.2.
                            Tbar = Tbar + SmallN_bw(i) * ((Pressure / 1) ^ CapI_bw(i)) * ((Property2Value / 2500) + 1) ^ CapJ_bw(i)
                        Next i
                        Tbar = 1 * Tbar
                    Case 2
                        ' Region 2 and 3 tables depend on the subregion, so the lookup comes
                        ' before the load.
                        SubRegion = GetSubRegion97(Region, 1, Pressure, Property2, Property2Value)
                        SetTemperatureBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Select Case SubRegion
                            Case 1
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Example with Pressure 3 and Property2Value 3500: 3500 / 2000
                                    ' - 2.1 = -0.35. Integer exponents of a negative base are fine
                                    ' with ^.
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 1) ^ CapI_bw(i)) * ((Property2Value / 2000) - 2.1) ^ CapJ_bw(i)
                                Next i
                                Tbar = 1 * Tbar
                            Case 2
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Subregion 2 shifts pressure by -2. Example: Pressure 5 and
                                    ' Property2Value 3500 give bases 3 and -0.85.
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 1) - 2) ^ CapI_bw(i) * ((Property2Value / 2000) - 2.6) ^ CapJ_bw(i)
                                Next i
                                Tbar = 1 * Tbar
                            Case 3
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Subregion 3 shifts pressure by +25. Example: Pressure 30 and
                                    ' Property2Value 2800 give bases 55 and -0.4.
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 1) + 25) ^ CapI_bw(i) * ((Property2Value / 2000) - 1.8) ^ CapJ_bw(i)
                                Next i
                                Tbar = 1 * Tbar
                        End Select
                    Case 3
                        SubRegion = GetSubRegion97(Region, 1, Pressure, Property2, Property2Value)
                        SetTemperatureBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Select Case SubRegion
                            Case 4
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Example with Pressure 25 and Property2Value 1800: the bases
                                    ' are 0.49 and 1800 / 2300 - 0.615 = 0.168.
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 100) + 0.24) ^ CapI_bw(i) * ((Property2Value / 2300) - 0.615) ^ CapJ_bw(i)
                                Next i
                                ' Region 3 temperature sums are scaled by 760 for subregion 4 and
                                ' 860 for subregion 5.
                                Tbar = 760 * Tbar
                            Case 5
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 100) + 0.298) ^ CapI_bw(i) * ((Property2Value / 2800) - 0.72) ^ CapJ_bw(i)
                                Next i
                                Tbar = 860 * Tbar
                        End Select
                End Select
            Case 6
                Select Case Region
                    Case 1
                        SetTemperatureBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Tbar = 0
                        For i = 1 To NumBackwardEqConstantValues
                            ' Property2Value is only shifted by +2. Example: 1.5 gives a base of
                            ' 3.5.
                            Tbar = Tbar + SmallN_bw(i) * (Pressure / 1) ^ CapI_bw(i) * ((Property2Value / 1) + 2) ^ CapJ_bw(i)
                        Next i
                        Tbar = 1 * Tbar
                        Return Tbar
                    Case 2
                        SubRegion = GetSubRegion97(Region, 1, Pressure, Property2, Property2Value)
                        SetTemperatureBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Select Case SubRegion
                            Case 1
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' This branch uses CapIreal_bw, so that array must be loaded
                                    ' for this subregion. With a fractional exponent, a negative
                                    ' Pressure gives NaN, and Pressure 0 gives 0 or Infinity
                                    ' depending on the exponent's sign.
                                    Tbar = Tbar + SmallN_bw(i) * (Pressure / 1) ^ CapIreal_bw(i) * ((Property2Value / 2) - 2) ^ CapJ_bw(i)
                                Next i
                                Tbar = 1 * Tbar
                            Case 2
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Example with Property2Value 6.5: 6.5 / 0.7853 = 8.277, so
                                    ' the base is 10 - 8.277 = 1.723.
                                    Tbar = Tbar + SmallN_bw(i) * (Pressure / 1) ^ CapI_bw(i) * (P5max - (Property2Value / SStar2_BWPS2b)) ^ CapJ_bw(i)
                                Next i
                                Tbar = 1 * Tbar
                            Case 3
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Example with Property2Value 5.5: 5.5 / 2.9251 = 1.880, so
                                    ' the base is 2 - 1.880 = 0.120.
                                    Tbar = Tbar + SmallN_bw(i) * (Pressure / 1) ^ CapI_bw(i) * (2 - (Property2Value / SStar2_BWPS2c)) ^ CapJ_bw(i)
                                Next i
                                Tbar = 1 * Tbar
                        End Select
                        Return Tbar
                    Case 3
                        SubRegion = GetSubRegion97(Region, 1, Pressure, Property2, Property2Value)
                        SetTemperatureBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Select Case SubRegion
                            Case 4
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Example with Pressure 25 and Property2Value 4.0: the bases
                                    ' are 0.49 and 4.0 / 4.4 - 0.703 = 0.206.
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 100) + 0.24) ^ CapI_bw(i) * ((Property2Value / 4.4) - 0.703) ^ CapJ_bw(i)
                                Next i
                                Tbar = 760 * Tbar
                            Case 5
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Example with Pressure 25 and Property2Value 5.0: the bases
                                    ' are 1.01 and 5.0 / 5.3 - 0.818 = 0.125.
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 100) + 0.76) ^ CapI_bw(i) * ((Property2Value / 5.3) - 0.818) ^ CapJ_bw(i)
                                Next i
                                Tbar = 860 * Tbar
                        End Select
                End Select
        End Select
        ' Reached for every Property2 = 3 case and for Property2 = 6 region 3. Any unmatched
        ' Region, Property2 or SubRegion returns 0.
        Return Tbar

    End Function

End Module
