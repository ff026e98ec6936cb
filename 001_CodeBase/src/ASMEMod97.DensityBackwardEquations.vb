' Evaluates IF97 backward equations. GetDasmeFromBackwardEquations and
' GetTasmeFromBackwardEquations take a pressure and a second property value and return a density
' (the reciprocal of a scaled sum) or a temperature. GetH13Boundary, GetHffromS and GetHgfromS
' take an entropy and return a boundary enthalpy. The two pressure-based functions ask
' GetSubRegion97 for a subregion, then call a loader that fills the module-level arrays CapI_bw,
' CapJ_bw and SmallN_bw and the count NumBackwardEqConstantValues. Only after that do they sum
' n·(shifted pressure)^I·(shifted property)^J and scale the total. Each load replaces that shared
' state, so it must come directly before the sum that reads it; the entropy functions keep their
' tables in local arrays and write nothing shared.
Partial Module ASMEMod97

    ''' <summary>
    ''' Handles only Region 3, Property2 codes 3 and 6, and subregions 4 and 5. Each of those four
    ''' branches sums the loaded table and multiplies by 0.0028 or 0.0088; the result is the
    ''' reciprocal of that product. Any other combination of code, region or subregion leaves Vbar
    ''' at 0. Because Double division by zero does not throw, the function then returns positive
    ''' infinity, which differs from the 0 that GetTasmeFromBackwardEquations returns in the same
    ''' situation.
    ''' </summary>
    Private Function GetDasmeFromBackwardEquations( _
        ByRef Pressure As Double, _
        ByRef Property2 As Integer, _
        ByRef Property2Value As Double, _
        ByRef Region As Integer) As Double

        Dim i As Integer
        Dim SubRegion As Integer
        Dim Vbar As Double
        ' With EXE_Mode True, a run-time error skips to the next statement instead of propagating.
        ' A loop line that fails does not assign, so that term is simply missing from the sum, and
        ' the function still returns a value.
        If EXE_Mode = True Then On Error Resume Next

        Select Case Property2
            Case 3
                Select Case Region
                    Case 3
                        ' The subregion comes from the same pressure and property value that the
                        ' sum uses. Only results 4 and 5 have a branch below; any other result
                        ' falls through with Vbar still 0.
                        SubRegion = GetSubRegion97(Region, 1, Pressure, Property2, Property2Value)
                        ' This call must follow the subregion lookup and precede the loop. The
                        ' loop bound and all three arrays come from this load, so skipping it or
                        ' reordering it would sum whatever table was loaded last.
                        SetDensityBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Select Case SubRegion
                            Case 4
                                Vbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Each term is SmallN_bw(i) times the shifted pressure raised
                                    ' to CapI_bw(i) times the shifted property raised to
                                    ' CapJ_bw(i). For example, Pressure 50 gives 50/100 + 0.128 =
                                    ' 0.628. The CapI_bw exponents for this table go down to -12,
                                    ' so small shifted pressures make those terms very large.
                                    Vbar = Vbar + SmallN_bw(i) * (((Pressure / 100) + 0.128) ^ CapI_bw(i)) _
                                        * ((Property2Value / HStar3_BWVPHa) - 0.727) ^ CapJ_bw(i)
                                Next i
                                ' The raw sum is dimensionless, and this factor sets its scale
                                ' before the reciprocal is taken at the end of the function.
                                Vbar = 0.0028 * Vbar
                            Case 5
                                Vbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' This branch uses fixed scalings in both factors: Pressure 50
                                    ' gives 0.5 + 0.0661 = 0.5661, and Property2Value 2800 gives
                                    ' 2800/2800 - 0.72 = 0.28.
                                    Vbar = Vbar + SmallN_bw(i) * (((Pressure / 100) + 0.0661) ^ CapI_bw(i)) * ((Property2Value / 2800) - 0.72) ^ CapJ_bw(i)
                                Next i
                                ' Subregion 5 uses a larger scale than subregion 4 (0.0088 against
                                ' 0.0028), so the two branches are not interchangeable even with
                                ' the same table shape.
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
                                    ' Code 6 scales the property by 4.4 here, not by the much
                                    ' larger values used for code 3. For example, Property2Value
                                    ' 4.4 gives 4.4/4.4 - 0.755 = 0.245, and Pressure 50 gives 0.5
                                    ' + 0.187 = 0.687.
                                    Vbar = Vbar + SmallN_bw(i) * (((Pressure / 100) + 0.187) ^ CapI_bw(i)) * ((Property2Value / 4.4) - 0.755) ^ CapJ_bw(i)
                                Next i
                                Vbar = 0.0028 * Vbar
                            Case 5
                                Vbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' For example, Pressure 50 gives 0.5 + 0.298 = 0.798, and
                                    ' Property2Value 5.3 gives 1 - 0.816 = 0.184.
                                    Vbar = Vbar + SmallN_bw(i) * (((Pressure / 100) + 0.298) ^ CapI_bw(i)) * ((Property2Value / 5.3) - 0.816) ^ CapJ_bw(i)
                                Next i
                                Vbar = 0.0088 * Vbar
                        End Select
                End Select
        End Select
        ' Vbar is inverted here, so a product of 0.0025 returns 400. A Vbar left at 0 by an
        ' unmatched case returns infinity, and a negative sum returns a negative value.
        Return 1 / Vbar

    End Function
    ''' <summary>
    ''' Returns 1700 times a six-term sum in the shifted values a = s/3.8 - 0.884 and b = s/3.8 -
    ''' 0.864. Worked example: for s = 3.7, s/3.8 = 0.973684, so a = 0.089684 and b = 0.109684. The
    ''' six terms are about 0.913966, -0.000321, 0.065088, nearly 0, 0.008819 and -0.027240, which
    ''' sum to 0.960312. Multiplied by 1700, that gives about 1632.525.
    ''' </summary>
    Private Function GetH13Boundary( _
        ByRef Entropy As Double) As Double

        ' This serves only as the loop index over the six coefficient slots.
        Dim Option_Renamed As Integer
        ' A bound of 6 gives indices 0 to 6. Slot 0 is never assigned or read, because the loop
        ' runs from 1.
        Dim CapI(6) As Integer
        Dim CapJ(6) As Integer
        Dim Ni(6) As Double
        If EXE_Mode = True Then On Error Resume Next
        CapI(1) = 0
        CapI(2) = 1
        CapI(3) = 1
        CapI(4) = 3
        CapI(5) = 5
        CapI(6) = 6
        CapJ(1) = 0
        ' Several J exponents are negative, so b appears in denominators. At s = 3.2832, b is
        ' exactly 0, those powers become infinity, and the sum is no longer finite.
        CapJ(2) = -2
        CapJ(3) = 2
        CapJ(4) = -12
        CapJ(5) = -4
        CapJ(6) = -3
        Ni(1) = 0.913965547600543
        Ni(2) = -0.0000430944856041991
        Ni(3) = 60.3235694765419
        ' This tiny coefficient pairs with b^-12. At s = 3.7 that power is about 3.3E11, and the
        ' term still contributes only about 3E-10.
        Ni(4) = 0.00000000000000000117518273082168
        Ni(5) = 0.220000904781292
        Ni(6) = -69.0815545851641
        Dim n As Double = 0
        ' The table is rebuilt on every call, so the loop always reads the same six terms whatever
        ' ran before it.
        For Option_Renamed = 1 To 6
            n = n + _
                Ni(Option_Renamed) * ((Entropy / 3.8) - 0.884) ^ CapI(Option_Renamed) * _
                 ((Entropy / 3.8) - 0.864) ^ CapJ(Option_Renamed)
        Next Option_Renamed
        ' The constant 1700 turns the dimensionless sum into the enthalpy scale, as the 0.960312
        ' to 1632.525 step at s = 3.7 shows.
        n = 1700 * n
        Return n
    End Function
    ''' <summary>
    ''' Saturated liquid enthalpy in kJ/kg from entropy in kJ/(kg K), by the IF97 h-s boundary
    ''' equations: h'1(s) up to the entropy of saturated liquid at T1max (3.77828134) and h'3a(s) from
    ''' there to SC. Both are 1700 times a sum over (s/3.8 - 1.09) and (s/3.8 + 0.366E-4). Worked: s = 1
    ''' gives 308.5509647 and s = 3.8 gives 1685.025565. The tables are local, so the shared _bw
    ''' arrays are not touched.
    ''' </summary>
    Private Function GetHffromS(ByRef Entropy As Double) As Double
        ' Index variable shared by whichever term set is chosen below.
        Dim i As Integer
        Dim NumTerms As Integer
        ' The arrays are sized for the larger 27-term set. The 19-term set fills only slots 1 to
        ' 19, and the loop never reads past NumTerms, so slots 20 to 27 stay 0 and unused.
        Dim CapI(27) As Integer
        Dim CapJ(27) As Integer
        Dim Ni(27) As Double
        Dim n As Double = 0
        ' With EXE_Mode True, a failing statement is skipped. A failed assignment to n drops that
        ' term and the function still returns 1700 times the partial sum.
        If EXE_Mode = True Then On Error Resume Next

        ' The comparison is inclusive, so an entropy exactly equal to the split value uses the
        ' 27-term set.
        If Entropy <= 3.77828134 Then
            ' This count bounds the shared loop below, so it must match the number of table rows
            ' filled in this branch.
            NumTerms = 27
            CapI(1) = 0 : CapJ(1) = 14 : Ni(1) = 0.332171191705237
            CapI(2) = 0 : CapJ(2) = 36 : Ni(2) = 0.000611217706323496
            CapI(3) = 1 : CapJ(3) = 3 : Ni(3) = -8.82092478906822
            CapI(4) = 1 : CapJ(4) = 16 : Ni(4) = -0.45562819254325
            CapI(5) = 2 : CapJ(5) = 0 : Ni(5) = -2.63483840850452E-05
            CapI(6) = 2 : CapJ(6) = 5 : Ni(6) = -22.3949661148062
            CapI(7) = 3 : CapJ(7) = 4 : Ni(7) = -4.28398660164013
            CapI(8) = 3 : CapJ(8) = 36 : Ni(8) = -0.616679338856916
            CapI(9) = 4 : CapJ(9) = 4 : Ni(9) = -14.682303110404
            CapI(10) = 4 : CapJ(10) = 16 : Ni(10) = 284.523138727299
            CapI(11) = 4 : CapJ(11) = 24 : Ni(11) = -113.398503195444
            CapI(12) = 5 : CapJ(12) = 18 : Ni(12) = 1156.71380760859
            CapI(13) = 5 : CapJ(13) = 24 : Ni(13) = 395.551267359325
            CapI(14) = 7 : CapJ(14) = 1 : Ni(14) = -1.54891257229285
            CapI(15) = 8 : CapJ(15) = 4 : Ni(15) = 19.4486637751291
            CapI(16) = 12 : CapJ(16) = 2 : Ni(16) = -3.57915139457043
            CapI(17) = 12 : CapJ(17) = 4 : Ni(17) = -3.35369414148819
            CapI(18) = 14 : CapJ(18) = 1 : Ni(18) = -0.66442679633246
            CapI(19) = 14 : CapJ(19) = 22 : Ni(19) = 32332.1885383934
            CapI(20) = 16 : CapJ(20) = 10 : Ni(20) = 3317.66744667084
            CapI(21) = 20 : CapJ(21) = 12 : Ni(21) = -22350.1257931087
            CapI(22) = 20 : CapJ(22) = 28 : Ni(22) = 5739538.75852936
            CapI(23) = 22 : CapJ(23) = 8 : Ni(23) = 173.226193407919
            CapI(24) = 24 : CapJ(24) = 3 : Ni(24) = -0.0363968822121321
            CapI(25) = 28 : CapJ(25) = 0 : Ni(25) = 8.34596332878346E-07
            CapI(26) = 32 : CapJ(26) = 6 : Ni(26) = 5.03611916682674
            CapI(27) = 32 : CapJ(27) = 8 : Ni(27) = 65.5444787064505
        Else
            ' Only 19 rows are filled here, and this count keeps the loop from reaching the unused
            ' slots.
            NumTerms = 19
            CapI(1) = 0 : CapJ(1) = 1 : Ni(1) = 0.822673364673336
            CapI(2) = 0 : CapJ(2) = 4 : Ni(2) = 0.181977213534479
            CapI(3) = 0 : CapJ(3) = 10 : Ni(3) = -0.0112000260313624
            CapI(4) = 0 : CapJ(4) = 16 : Ni(4) = -0.000746778287048033
            CapI(5) = 2 : CapJ(5) = 1 : Ni(5) = -0.179046263257381
            CapI(6) = 3 : CapJ(6) = 36 : Ni(6) = 0.0424220110836657
            CapI(7) = 4 : CapJ(7) = 3 : Ni(7) = -0.341355823438768
            CapI(8) = 4 : CapJ(8) = 16 : Ni(8) = -2.09881740853565
            CapI(9) = 5 : CapJ(9) = 20 : Ni(9) = -8.22477343323596
            CapI(10) = 5 : CapJ(10) = 36 : Ni(10) = -4.99684082076008
            CapI(11) = 6 : CapJ(11) = 4 : Ni(11) = 0.191413958471069
            CapI(12) = 7 : CapJ(12) = 2 : Ni(12) = 0.0581062241093136
            CapI(13) = 7 : CapJ(13) = 28 : Ni(13) = -1655.05498701029
            CapI(14) = 7 : CapJ(14) = 32 : Ni(14) = 1588.70443421201
            CapI(15) = 10 : CapJ(15) = 14 : Ni(15) = -85.0623535172818
            CapI(16) = 10 : CapJ(16) = 32 : Ni(16) = -31771.4386511207
            CapI(17) = 10 : CapJ(17) = 36 : Ni(17) = -94589.0406632871
            CapI(18) = 32 : CapJ(18) = 0 : Ni(18) = -1.3927384708869E-06
            CapI(19) = 32 : CapJ(19) = 6 : Ni(19) = 0.63105253224098
        End If
        ' Both term sets use the same shifts, s/3.8 - 1.09 and s/3.8 + 0.0000366, so a single loop
        ' serves both. Only the table contents and NumTerms differ between the branches.
        For i = 1 To NumTerms
            n = n + Ni(i) * ((Entropy / 3.8) - 1.09) ^ CapI(i) * ((Entropy / 3.8) + 0.0000366) ^ CapJ(i)
        Next i
        ' The factor 1700 is applied once after the loop, outside both branches.
        Return 1700 * n
    End Function
    ''' <summary>
    ''' Saturated vapor enthalpy in kJ/kg from entropy in kJ/(kg K), by the IF97 h-s boundary
    ''' equations: h''2c3b(s) from SC up to 5.85, 2800 times the fourth power of a sum over (s/5.9 -
    ''' 1.02) and (s/5.9 - 0.726), and h''2ab(s) from 5.85 to the vapor entropy at TMIN (9.155759395),
    ''' 2800 times the exponential of a sum over (5.21/s - 0.513) and (s/9.2 - 0.524). Worked: s = 5.5
    ''' gives 2687.693850 and s = 7 gives 2723.729985.
    ''' </summary>
    Private Function GetHgfromS(ByRef Entropy As Double) As Double
        Dim i As Integer
        ' The arrays are sized for the 30-term set. The 16-term branch uses only slots 1 to 16,
        ' and slot 0 is never used.
        Dim CapI(30) As Integer
        Dim CapJ(30) As Integer
        Dim Ni(30) As Double
        Dim n As Double = 0
        If EXE_Mode = True Then On Error Resume Next

        ' The comparison is strict, so an entropy of exactly 5.85 takes the exponential branch.
        If Entropy < 5.85 Then
            CapI(1) = 0 : CapJ(1) = 0 : Ni(1) = 1.04351280732769
            CapI(2) = 0 : CapJ(2) = 3 : Ni(2) = -2.27807912708513
            CapI(3) = 0 : CapJ(3) = 4 : Ni(3) = 1.80535256723202
            CapI(4) = 1 : CapJ(4) = 0 : Ni(4) = 0.420440834792042
            CapI(5) = 1 : CapJ(5) = 12 : Ni(5) = -105721.24483466
            CapI(6) = 5 : CapJ(6) = 36 : Ni(6) = 4.36911607493884E+24
            CapI(7) = 6 : CapJ(7) = 12 : Ni(7) = -328032702839.753
            CapI(8) = 7 : CapJ(8) = 16 : Ni(8) = -6786867608042700.0
            CapI(9) = 8 : CapJ(9) = 2 : Ni(9) = 7439.57464645363
            CapI(10) = 8 : CapJ(10) = 20 : Ni(10) = -3.56896445355761E+19
            CapI(11) = 12 : CapJ(11) = 32 : Ni(11) = 1.67590585186801E+31
            CapI(12) = 16 : CapJ(12) = 36 : Ni(12) = -3.55028625419105E+37
            CapI(13) = 22 : CapJ(13) = 2 : Ni(13) = 396611982166.538
            CapI(14) = 22 : CapJ(14) = 32 : Ni(14) = -4.14716268484468E+40
            CapI(15) = 24 : CapJ(15) = 7 : Ni(15) = 3.59080103867382E+18
            CapI(16) = 36 : CapJ(16) = 20 : Ni(16) = -1.16994334851995E+40
            ' Here the loop bound is a fixed 16, not a stored count, so it must change together
            ' with the number of rows above.
            For i = 1 To 16
                n = n + Ni(i) * ((Entropy / 5.9) - 1.02) ^ CapI(i) * ((Entropy / 5.9) - 0.726) ^ CapJ(i)
            Next i
            ' Raising the sum to the fourth power before scaling keeps this result non-negative,
            ' whatever the sign of n.
            Return 2800 * n ^ 4
        Else
            CapI(1) = 1 : CapJ(1) = 8 : Ni(1) = -524.581170928788
            CapI(2) = 1 : CapJ(2) = 24 : Ni(2) = -9269472.18142218
            CapI(3) = 2 : CapJ(3) = 4 : Ni(3) = -237.385107491666
            CapI(4) = 2 : CapJ(4) = 32 : Ni(4) = 21077015581.2776
            CapI(5) = 4 : CapJ(5) = 1 : Ni(5) = -23.9494562010986
            CapI(6) = 4 : CapJ(6) = 2 : Ni(6) = 221.802480294197
            CapI(7) = 7 : CapJ(7) = 7 : Ni(7) = -5104725.33393438
            CapI(8) = 8 : CapJ(8) = 5 : Ni(8) = 1249813.96109147
            CapI(9) = 8 : CapJ(9) = 12 : Ni(9) = 2000084369.96201
            CapI(10) = 10 : CapJ(10) = 1 : Ni(10) = -815.158509791035
            CapI(11) = 12 : CapJ(11) = 0 : Ni(11) = -157.612685637523
            CapI(12) = 12 : CapJ(12) = 7 : Ni(12) = -11420042233.2791
            CapI(13) = 18 : CapJ(13) = 10 : Ni(13) = 6623646807768720.0
            CapI(14) = 20 : CapJ(14) = 12 : Ni(14) = -2.27622818296144E+18
            CapI(15) = 24 : CapJ(15) = 32 : Ni(15) = -1.71048081348406E+31
            CapI(16) = 28 : CapJ(16) = 8 : Ni(16) = 6607887669380910.0
            CapI(17) = 28 : CapJ(17) = 12 : Ni(17) = 1.66320055886021E+22
            CapI(18) = 28 : CapJ(18) = 20 : Ni(18) = -2.18003784381501E+29
            CapI(19) = 28 : CapJ(19) = 22 : Ni(19) = -7.87276140295618E+29
            CapI(20) = 28 : CapJ(20) = 24 : Ni(20) = 1.51062329700346E+31
            CapI(21) = 32 : CapJ(21) = 2 : Ni(21) = 7957321.70300541
            CapI(22) = 32 : CapJ(22) = 7 : Ni(22) = 1319576473553470.0
            CapI(23) = 32 : CapJ(23) = 12 : Ni(23) = -3.2509706829914E+23
            CapI(24) = 32 : CapJ(24) = 14 : Ni(24) = -4.18600611419248E+25
            CapI(25) = 32 : CapJ(25) = 24 : Ni(25) = 2.97478906557467E+34
            CapI(26) = 36 : CapJ(26) = 10 : Ni(26) = -9.53588761745473E+19
            CapI(27) = 36 : CapJ(27) = 12 : Ni(27) = 1.66957699620939E+24
            CapI(28) = 36 : CapJ(28) = 20 : Ni(28) = -1.75407764869978E+32
            CapI(29) = 36 : CapJ(29) = 22 : Ni(29) = 3.47581490626396E+34
            CapI(30) = 36 : CapJ(30) = 28 : Ni(30) = -7.10971318427851E+38
            ' The fixed bound of 30 must match the rows filled above. Each term uses a reciprocal
            ' shift, 5.21/s - 0.513, and a direct shift, s/9.2 - 0.524.
            For i = 1 To 30
                ' The first factor divides by Entropy, so an entropy of 0 makes it infinite, while
                ' a large entropy drives it toward -0.513.
                n = n + Ni(i) * ((5.21 / Entropy) - 0.513) ^ CapI(i) * ((Entropy / 9.2) - 0.524) ^ CapJ(i)
            Next i
            ' The exponential keeps this branch positive for any finite sum; for example, n = 0
            ' would give exactly 2800.
            Return 2800 * Math.Exp(n)
        End If
    End Function
    ''' <summary>
    ''' Loads one coefficient table into the module-level CapI_bw, CapJ_bw and SmallN_bw arrays and
    ''' sets NumBackwardEqConstantValues, for Region 3 only. The four tables have 32, 30, 28 and 31
    ''' terms, for property codes 3 and 6 combined with subregions 4 and 5. SubRegion defaults to 0,
    ''' which matches no case. For any unmatched combination, nothing is touched, so the arrays and
    ''' count keep whatever the previous load left in them.
    ''' </summary>
    Private Sub SetDensityBackwardEquationConstantValues( _
        ByRef CurrentRegion As Integer, _
        ByRef Property_Renamed As Integer, _
        Optional ByRef SubRegion As Integer = 0)

        ' With EXE_Mode True, a failing assignment is skipped and the load carries on with the
        ' next row.
        If EXE_Mode = True Then On Error Resume Next
        Select Case CurrentRegion
            Case 3
                Select Case Property_Renamed
                    Case 3
                        Select Case SubRegion
                            'Subregion A
                            Case 4
                                ' The count is set before the ReDim statements because it serves
                                ' as their upper bound, and callers also use it as their loop
                                ' limit.
                                NumBackwardEqConstantValues = 32
                                ' ReDim without Preserve discards the previous table. An upper
                                ' bound of N gives slots 0 to N; slot 0 stays 0 and is never read
                                ' by the 1-based caller loops.
                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)
                                ' The CapI_bw exponents are non-decreasing, from -12 up to 8.
                                ' Callers apply them to the shifted pressure, so the early rows
                                ' dominate when that shifted value is small.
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

                                ' Each CapJ_bw row pairs with the CapI_bw and SmallN_bw rows of
                                ' the same index. The three lists must therefore stay aligned row
                                ' for row; inserting or removing a row in only one list would
                                ' mismatch every later term.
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

                                ' The coefficients span many orders of magnitude; for example, row
                                ' 12 is about -3.69E6 and is paired with I = -6 and J = 22. The
                                ' small ones still matter because of how large their power factors
                                ' can be.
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
                                ' This table is two rows shorter than the previous one. The count
                                ' drives both the ReDim and the caller loop, so no stale rows from
                                ' a longer earlier load survive.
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

                                ' Most J exponents in this table are small, with a maximum of 10.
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

                                ' The leading coefficients are around 1E-9, paired with I = -12,
                                ' which the caller applies to the shifted pressure.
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
                                ' This is the 28-row table for property code 6 and subregion 4.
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

                                ' The J exponents here reach 28 in row 12.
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

                                ' Row 7 (about -3.5E7) and row 12 (about 1.7E12) are far larger
                                ' than their neighbours, so an error in either one shifts the
                                ' whole result.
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
                                ' This is the 31-row table for property code 6 and subregion 5.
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
    ''' Returns a temperature as a scale factor times a backward sum, for Regions 1, 2 and 3 and
    ''' property codes 3 and 6. Region 1 skips the subregion lookup. Region 2 branches on subregions
    ''' 1 to 3, and Region 3 on subregions 4 and 5. An unmatched code, region or subregion leaves
    ''' Tbar at 0, and 0 is returned.
    ''' </summary>
    Private Function GetTasmeFromBackwardEquations( _
        ByRef Pressure As Double, _
        ByRef Property2 As Integer, _
        ByRef Property2Value As Double, _
        ByRef Region As Integer) As Double

        Dim i As Integer
        Dim SubRegion As Integer
        Dim Tbar As Double
        ' With EXE_Mode True, a failing term assignment is skipped instead of raising, so the
        ' returned sum may be missing terms.
        If EXE_Mode = True Then On Error Resume Next
        Select Case Property2
            Case 3
                Select Case Region
                    Case 1
                        ' SubRegion has not been assigned at this point, so 0 is passed. Region 1
                        ' therefore gets its table from Region and Property2 alone.
                        SetTemperatureBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Tbar = 0
                        For i = 1 To NumBackwardEqConstantValues
                            ' Pressure is used unshifted, and the property is scaled by 2500 and
                            ' shifted by +1. For example, Property2Value 500 gives 500/2500 + 1 =
                            ' 1.2.
                            Tbar = Tbar + SmallN_bw(i) * ((Pressure / 1) ^ CapI_bw(i)) * ((Property2Value / 2500) + 1) ^ CapJ_bw(i)
                        Next i
                        ' The scale here is 1, so the sum itself is the temperature.
                        Tbar = 1 * Tbar
                    Case 2
                        ' The subregion is looked up first, because it picks both the table and
                        ' which of the three shifted forms below is used.
                        SubRegion = GetSubRegion97(Region, 1, Pressure, Property2, Property2Value)
                        SetTemperatureBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Select Case SubRegion
                            Case 1
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' The pressure factor is Pressure itself. The property factor
                                    ' for Property2Value 3000 is 1.5 - 2.1 = -0.6, and negative
                                    ' bases are fine here because the exponents are whole numbers.
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 1) ^ CapI_bw(i)) * ((Property2Value / 2000) - 2.1) ^ CapJ_bw(i)
                                Next i
                                Tbar = 1 * Tbar
                            Case 2
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Pressure is shifted down by 2 in this subregion, so Pressure
                                    ' 5 gives 3, and Property2Value 5000 gives 2.5 - 2.6 = -0.1.
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 1) - 2) ^ CapI_bw(i) * ((Property2Value / 2000) - 2.6) ^ CapJ_bw(i)
                                Next i
                                Tbar = 1 * Tbar
                            Case 3
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' For example, Pressure 50 gives 75, and Property2Value 4000
                                    ' gives 2 - 1.8 = 0.2.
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
                                    ' For example, Pressure 50 gives 0.5 + 0.24 = 0.74, and
                                    ' Property2Value 2000 gives 0.8696 - 0.615 = 0.2546.
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 100) + 0.24) ^ CapI_bw(i) * ((Property2Value / 2300) - 0.615) ^ CapJ_bw(i)
                                Next i
                                ' Region 3 scales its two subregions differently, by 760 here and
                                ' 860 below, while Regions 1 and 2 use 1.
                                Tbar = 760 * Tbar
                            Case 5
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 100) + 0.298) ^ CapI_bw(i) * ((Property2Value / 2800) - 0.72) ^ CapJ_bw(i)
                                Next i
                                ' For example, Pressure 50 gives 0.798, and Property2Value 2800
                                ' gives 1 - 0.72 = 0.28.
                                Tbar = 860 * Tbar
                        End Select
                End Select
            Case 6
                Select Case Region
                    Case 1
                        ' As in the code 3 branch for Region 1, SubRegion is still 0 when passed
                        ' to the loader.
                        SetTemperatureBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Tbar = 0
                        For i = 1 To NumBackwardEqConstantValues
                            ' Here the property is only shifted by +2, with no scaling. For
                            ' example, Property2Value 1 gives 3.
                            Tbar = Tbar + SmallN_bw(i) * (Pressure / 1) ^ CapI_bw(i) * ((Property2Value / 1) + 2) ^ CapJ_bw(i)
                        Next i
                        Tbar = 1 * Tbar
                        ' This early return gives the same value that falling through to the final
                        ' Return would give.
                        Return Tbar
                    Case 2
                        SubRegion = GetSubRegion97(Region, 1, Pressure, Property2, Property2Value)
                        SetTemperatureBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Select Case SubRegion
                            Case 1
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' The exponents in this branch come from CapIreal_bw, not
                                    ' CapI_bw. The result therefore depends on CapIreal_bw holding
                                    ' the current table, and a load that filled only CapI_bw would
                                    ' leave this sum reading stale exponents.
                                    Tbar = Tbar + SmallN_bw(i) * (Pressure / 1) ^ CapIreal_bw(i) * ((Property2Value / 2) - 2) ^ CapJ_bw(i)
                                Next i
                                Tbar = 1 * Tbar
                            Case 2
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' The property factor here is P5max minus the property divided
                                    ' by SStar2_BWPS2b, so it gets smaller as the property value
                                    ' grows.
                                    Tbar = Tbar + SmallN_bw(i) * (Pressure / 1) ^ CapI_bw(i) * (P5max - (Property2Value / SStar2_BWPS2b)) ^ CapJ_bw(i)
                                Next i
                                Tbar = 1 * Tbar
                            Case 3
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Same pattern as the previous subregion, with 2 as the
                                    ' constant and SStar2_BWPS2c as the divisor.
                                    Tbar = Tbar + SmallN_bw(i) * (Pressure / 1) ^ CapI_bw(i) * (2 - (Property2Value / SStar2_BWPS2c)) ^ CapJ_bw(i)
                                Next i
                                Tbar = 1 * Tbar
                        End Select
                        ' An unmatched subregion returns Tbar still at 0.
                        Return Tbar
                    Case 3
                        SubRegion = GetSubRegion97(Region, 1, Pressure, Property2, Property2Value)
                        SetTemperatureBackwardEquationConstantValues(Region, Property2, SubRegion)
                        Select Case SubRegion
                            Case 4
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' Same pressure shift as the code 3 branch (Pressure 50 gives
                                    ' 0.74). The property is scaled by 4.4, so 4.4 gives 1 - 0.703
                                    ' = 0.297.
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 100) + 0.24) ^ CapI_bw(i) * ((Property2Value / 4.4) - 0.703) ^ CapJ_bw(i)
                                Next i
                                Tbar = 760 * Tbar
                            Case 5
                                Tbar = 0
                                For i = 1 To NumBackwardEqConstantValues
                                    ' This branch uses a larger pressure shift: Pressure 50 gives
                                    ' 0.5 + 0.76 = 1.26, and Property2Value 5.3 gives 1 - 0.818 =
                                    ' 0.182.
                                    Tbar = Tbar + SmallN_bw(i) * ((Pressure / 100) + 0.76) ^ CapI_bw(i) * ((Property2Value / 5.3) - 0.818) ^ CapJ_bw(i)
                                Next i
                                Tbar = 860 * Tbar
                        End Select
                End Select
        End Select
        ' Every code 3 path and the code 6 Region 3 path end here. If no case matched, the value
        ' returned is 0.
        Return Tbar

    End Function

End Module
