' Loads the term tables for polynomial backward equations that give pressure, and evaluates a
' fixed 25-term power series in enthalpy and entropy. SetPressureBackwardEquationConstantValues
' picks one table by region and subregion. It resizes the shared CapI_bw, CapJ_bw and SmallN_bw
' arrays and fills them so that entry k of each array holds the two exponents and the coefficient
' of term k, with NumBackwardEqConstantValues recording how many terms were loaded. Code that sums
' these terms must call it first, and again whenever the region or subregion changes, because one
' set of arrays holds only one table at a time. GetT23_HSBoundary keeps its own local table and
' needs no setup, and both routines pass over runtime errors when EXE_Mode is set.
Option Strict Off
Option Explicit On
Partial Module ASMEMod97


    ''' <summary>
    ''' Fills the shared term arrays for one backward pressure equation. CurrentRegion picks the
    ''' branch, and SubRegion matters only inside regions 2 and 3. Region 2 expects 1, 2 or 3 and
    ''' region 3 expects 4 or 5, so subregion numbers run on across regions rather than restarting.
    ''' Region 1 ignores SubRegion, which is why it can default to 0. Both parameters are ByRef, but
    ''' neither is assigned here, so the caller's variables come back unchanged.
    ''' </summary>
    Private Sub SetPressureBackwardEquationConstantValues(ByRef CurrentRegion As Integer, Optional ByRef SubRegion As Integer = 0)
        ' When EXE_Mode is true, a runtime error in any assignment below is skipped and the next
        ' statement runs; when it is false, errors go back to the caller. The flag is read once on
        ' entry, so changing it later has no effect on this call.
        If EXE_Mode Then On Error Resume Next

        'All constants required to solve backward equations for Pressure in regions 1, 2, and 3 are set here
        Select Case CurrentRegion
            ' Region 1 has a single table, so SubRegion is not consulted on this branch.
            Case 1
                ' The count doubles as the upper bound for ReDim. ReDim x(19) gives indices 0 to
                ' 19, so each array gets 20 slots: slot 0 is never set and stays 0, and the terms
                ' occupy slots 1 to 19.
                NumBackwardEqConstantValues = 19

                ' ReDim without Preserve discards the previous table, so no entry from an earlier,
                ' longer table (such as the 35-term one) survives beyond index 19.
                ReDim CapI_bw(NumBackwardEqConstantValues)
                ReDim CapJ_bw(NumBackwardEqConstantValues)
                ReDim SmallN_bw(NumBackwardEqConstantValues)
                ' Term k is the triple CapI_bw(k), CapJ_bw(k), SmallN_bw(k). The three arrays must
                ' stay aligned index for index, so a term added or removed in one list has to
                ' change at the same position in the other two. In every table in this routine,
                ' CapI_bw never decreases from one term to the next.
                CapI_bw(1) = 0
                CapI_bw(2) = 0
                CapI_bw(3) = 0
                CapI_bw(4) = 0
                CapI_bw(5) = 0
                CapI_bw(6) = 0
                CapI_bw(7) = 0
                CapI_bw(8) = 0
                CapI_bw(9) = 1
                CapI_bw(10) = 1
                CapI_bw(11) = 1
                CapI_bw(12) = 1
                CapI_bw(13) = 2
                CapI_bw(14) = 2
                CapI_bw(15) = 2
                CapI_bw(16) = 3
                CapI_bw(17) = 4
                CapI_bw(18) = 4
                CapI_bw(19) = 5
                ' Second exponents, read alongside CapI_bw at the same index. Within each run of
                ' equal first exponents they rise; for example, terms 9 to 12 share first exponent
                ' 1 and have second exponents 0, 1, 4 and 6.
                CapJ_bw(1) = 0
                CapJ_bw(2) = 1
                CapJ_bw(3) = 2
                CapJ_bw(4) = 4
                CapJ_bw(5) = 5
                CapJ_bw(6) = 6
                CapJ_bw(7) = 8
                CapJ_bw(8) = 14
                CapJ_bw(9) = 0
                CapJ_bw(10) = 1
                CapJ_bw(11) = 4
                CapJ_bw(12) = 6
                CapJ_bw(13) = 0
                CapJ_bw(14) = 1
                CapJ_bw(15) = 10
                CapJ_bw(16) = 4
                CapJ_bw(17) = 1
                CapJ_bw(18) = 4
                CapJ_bw(19) = 0
                ' Coefficients for the 19 terms, in the same order. The largest in size,
                ' 6075.23214001162 at term 8, pairs with exponents 0 and 14.
                SmallN_bw(1) = -0.691997014660582
                SmallN_bw(2) = -18.361254878756
                SmallN_bw(3) = -9.28332409297335
                SmallN_bw(4) = 65.9639569909906
                SmallN_bw(5) = -16.2060388912024
                SmallN_bw(6) = 450.620017338667
                SmallN_bw(7) = 854.68067822417
                SmallN_bw(8) = 6075.23214001162
                SmallN_bw(9) = 32.6487682621856
                SmallN_bw(10) = -26.9408844582931
                SmallN_bw(11) = -319.9478483343
                SmallN_bw(12) = -928.35430704332
                SmallN_bw(13) = 30.3634537455249
                SmallN_bw(14) = -65.0540422444146
                SmallN_bw(15) = -4309.9131651613
                SmallN_bw(16) = -747.512324096068
                SmallN_bw(17) = 730.000345529245
                SmallN_bw(18) = 1142.84032569021
                SmallN_bw(19) = -436.407041874559

            ' Region 2 holds three tables of different length (29, 33 and 31 terms), chosen by
            ' SubRegion. Because each branch sets its own count, code that loops over the terms
            ' has to use NumBackwardEqConstantValues rather than a fixed bound.
            Case 2
                Select Case SubRegion
                    ' Subregion 1: 29 terms, with first exponents 0 to 7 and second exponents 0 to
                    ' 22.
                    Case 1
                        NumBackwardEqConstantValues = 29
                        ReDim CapI_bw(NumBackwardEqConstantValues)
                        ReDim CapJ_bw(NumBackwardEqConstantValues)
                        ReDim SmallN_bw(NumBackwardEqConstantValues)

                        CapI_bw(1) = 0
                        CapI_bw(2) = 0
                        CapI_bw(3) = 0
                        CapI_bw(4) = 0
                        CapI_bw(5) = 0
                        CapI_bw(6) = 0
                        CapI_bw(7) = 1
                        CapI_bw(8) = 1
                        CapI_bw(9) = 1
                        CapI_bw(10) = 1
                        CapI_bw(11) = 1
                        CapI_bw(12) = 1
                        CapI_bw(13) = 1
                        CapI_bw(14) = 1
                        CapI_bw(15) = 1
                        CapI_bw(16) = 1
                        CapI_bw(17) = 2
                        CapI_bw(18) = 2
                        CapI_bw(19) = 2
                        CapI_bw(20) = 3
                        CapI_bw(21) = 3
                        CapI_bw(22) = 3
                        CapI_bw(23) = 3
                        CapI_bw(24) = 3
                        CapI_bw(25) = 4
                        CapI_bw(26) = 5
                        CapI_bw(27) = 5
                        CapI_bw(28) = 6
                        CapI_bw(29) = 7
                        CapJ_bw(1) = 1
                        CapJ_bw(2) = 3
                        CapJ_bw(3) = 6
                        CapJ_bw(4) = 16
                        CapJ_bw(5) = 20
                        CapJ_bw(6) = 22
                        CapJ_bw(7) = 0
                        CapJ_bw(8) = 1
                        CapJ_bw(9) = 2
                        CapJ_bw(10) = 3
                        CapJ_bw(11) = 5
                        CapJ_bw(12) = 6
                        CapJ_bw(13) = 10
                        CapJ_bw(14) = 16
                        CapJ_bw(15) = 20
                        CapJ_bw(16) = 22
                        CapJ_bw(17) = 3
                        CapJ_bw(18) = 16
                        CapJ_bw(19) = 20
                        CapJ_bw(20) = 0
                        CapJ_bw(21) = 2
                        CapJ_bw(22) = 3
                        CapJ_bw(23) = 6
                        CapJ_bw(24) = 16
                        CapJ_bw(25) = 16
                        CapJ_bw(26) = 3
                        CapJ_bw(27) = 16
                        CapJ_bw(28) = 3
                        CapJ_bw(29) = 1
                        SmallN_bw(1) = -0.0182575361923032
                        SmallN_bw(2) = -0.125229548799536
                        SmallN_bw(3) = 0.592290437320145
                        SmallN_bw(4) = 6.04769706185122
                        SmallN_bw(5) = 238.624965444474
                        SmallN_bw(6) = -298.639090222922
                        SmallN_bw(7) = 0.051225081304075
                        SmallN_bw(8) = -0.437266515606486
                        SmallN_bw(9) = 0.413336902999504
                        SmallN_bw(10) = -5.16468254574773
                        SmallN_bw(11) = -5.57014838445711
                        SmallN_bw(12) = 12.8555037824478
                        SmallN_bw(13) = 11.414410895329
                        SmallN_bw(14) = -119.504225652714
                        SmallN_bw(15) = -2847.7798596156
                        SmallN_bw(16) = 4317.57846408006
                        SmallN_bw(17) = 1.1289404080265
                        SmallN_bw(18) = 1974.09186206319
                        SmallN_bw(19) = 1516.12444706087
                        SmallN_bw(20) = 0.0141324451421235
                        SmallN_bw(21) = 0.585501282219601
                        SmallN_bw(22) = -2.97258075863012
                        SmallN_bw(23) = 5.94567314847319
                        SmallN_bw(24) = -6236.56565798905
                        SmallN_bw(25) = 9659.86235133332
                        SmallN_bw(26) = 6.81500934948134
                        SmallN_bw(27) = -6332.07286824489
                        SmallN_bw(28) = -5.5891922446576
                        SmallN_bw(29) = 0.0400645798472063

                    ' Subregion 2: 33 terms, with first exponents up to 14. The coefficients range
                    ' in size from about 0.08 (term 1) to about 1.24e14 (term 33).
                    Case 2
                        NumBackwardEqConstantValues = 33
                        ReDim CapI_bw(NumBackwardEqConstantValues)
                        ReDim CapJ_bw(NumBackwardEqConstantValues)
                        ReDim SmallN_bw(NumBackwardEqConstantValues)
                        CapI_bw(1) = 0
                        CapI_bw(2) = 0
                        CapI_bw(3) = 0
                        CapI_bw(4) = 0
                        CapI_bw(5) = 0
                        CapI_bw(6) = 1
                        CapI_bw(7) = 1
                        CapI_bw(8) = 1
                        CapI_bw(9) = 1
                        CapI_bw(10) = 1
                        CapI_bw(11) = 1
                        CapI_bw(12) = 2
                        CapI_bw(13) = 2
                        CapI_bw(14) = 2
                        CapI_bw(15) = 3
                        CapI_bw(16) = 3
                        CapI_bw(17) = 3
                        CapI_bw(18) = 3
                        CapI_bw(19) = 4
                        CapI_bw(20) = 4
                        CapI_bw(21) = 5
                        CapI_bw(22) = 5
                        CapI_bw(23) = 6
                        CapI_bw(24) = 6
                        CapI_bw(25) = 6
                        CapI_bw(26) = 7
                        CapI_bw(27) = 7
                        CapI_bw(28) = 8
                        CapI_bw(29) = 8
                        CapI_bw(30) = 8
                        CapI_bw(31) = 8
                        CapI_bw(32) = 12
                        CapI_bw(33) = 14
                        CapJ_bw(1) = 0
                        CapJ_bw(2) = 1
                        CapJ_bw(3) = 2
                        CapJ_bw(4) = 4
                        CapJ_bw(5) = 8
                        CapJ_bw(6) = 0
                        CapJ_bw(7) = 1
                        CapJ_bw(8) = 2
                        CapJ_bw(9) = 3
                        CapJ_bw(10) = 5
                        CapJ_bw(11) = 12
                        CapJ_bw(12) = 1
                        CapJ_bw(13) = 6
                        CapJ_bw(14) = 18
                        CapJ_bw(15) = 0
                        CapJ_bw(16) = 1
                        CapJ_bw(17) = 7
                        CapJ_bw(18) = 12
                        CapJ_bw(19) = 1
                        CapJ_bw(20) = 16
                        CapJ_bw(21) = 1
                        CapJ_bw(22) = 12
                        CapJ_bw(23) = 1
                        CapJ_bw(24) = 8
                        CapJ_bw(25) = 18
                        CapJ_bw(26) = 1
                        CapJ_bw(27) = 16
                        CapJ_bw(28) = 1
                        CapJ_bw(29) = 3
                        CapJ_bw(30) = 14
                        CapJ_bw(31) = 18
                        CapJ_bw(32) = 10
                        CapJ_bw(33) = 16
                        SmallN_bw(1) = 0.0801496989929495
                        SmallN_bw(2) = -0.543862807146111
                        SmallN_bw(3) = 0.337455597421283
                        SmallN_bw(4) = 8.9055545115745
                        SmallN_bw(5) = 313.840736431485
                        SmallN_bw(6) = 0.797367065977789
                        SmallN_bw(7) = -1.2161697355624
                        SmallN_bw(8) = 8.72803386937477
                        SmallN_bw(9) = -16.9769781757602
                        SmallN_bw(10) = -186.552827328416
                        SmallN_bw(11) = 95115.9274344237
                        SmallN_bw(12) = -18.9168510120494
                        SmallN_bw(13) = -4334.0703719484
                        SmallN_bw(14) = 543212633.012715
                        SmallN_bw(15) = 0.144793408386013
                        SmallN_bw(16) = 128.024559637516
                        SmallN_bw(17) = -67230.9534071268
                        SmallN_bw(18) = 33697238.0095287
                        SmallN_bw(19) = -586.63419676272
                        SmallN_bw(20) = -22140322476.9889
                        SmallN_bw(21) = 1716.06668708389
                        SmallN_bw(22) = -570817595.806302
                        SmallN_bw(23) = -3121.09693178482
                        SmallN_bw(24) = -2078413.8463301
                        SmallN_bw(25) = 3056059461577.86
                        SmallN_bw(26) = 3221.57004314333
                        SmallN_bw(27) = 326810259797.295
                        SmallN_bw(28) = -1441.04158934487
                        SmallN_bw(29) = 410.694867802691
                        SmallN_bw(30) = 109077066873.024
                        SmallN_bw(31) = -24796465425889.3
                        SmallN_bw(32) = 1888019068.65134
                        SmallN_bw(33) = -123651009018773

                    ' Subregion 3: 31 terms, with first exponents reaching 16 and second exponents
                    ' 18. The largest coefficient in size is about -2.64e15, at term 28.
                    Case 3
                        NumBackwardEqConstantValues = 31

                        ReDim CapI_bw(NumBackwardEqConstantValues)
                        ReDim CapJ_bw(NumBackwardEqConstantValues)
                        ReDim SmallN_bw(NumBackwardEqConstantValues)

                        CapI_bw(1) = 0
                        CapI_bw(2) = 0
                        CapI_bw(3) = 0
                        CapI_bw(4) = 0
                        CapI_bw(5) = 0
                        CapI_bw(6) = 0
                        CapI_bw(7) = 1
                        CapI_bw(8) = 1
                        CapI_bw(9) = 1
                        CapI_bw(10) = 1
                        CapI_bw(11) = 1
                        CapI_bw(12) = 2
                        CapI_bw(13) = 2
                        CapI_bw(14) = 2
                        CapI_bw(15) = 2
                        CapI_bw(16) = 2
                        CapI_bw(17) = 3
                        CapI_bw(18) = 3
                        CapI_bw(19) = 3
                        CapI_bw(20) = 3
                        CapI_bw(21) = 3
                        CapI_bw(22) = 4
                        CapI_bw(23) = 5
                        CapI_bw(24) = 5
                        CapI_bw(25) = 5
                        CapI_bw(26) = 5
                        CapI_bw(27) = 6
                        CapI_bw(28) = 6
                        CapI_bw(29) = 10
                        CapI_bw(30) = 12
                        CapI_bw(31) = 16
                        CapJ_bw(1) = 0
                        CapJ_bw(2) = 1
                        CapJ_bw(3) = 2
                        CapJ_bw(4) = 3
                        CapJ_bw(5) = 4
                        CapJ_bw(6) = 8
                        CapJ_bw(7) = 0
                        CapJ_bw(8) = 2
                        CapJ_bw(9) = 5
                        CapJ_bw(10) = 8
                        CapJ_bw(11) = 14
                        CapJ_bw(12) = 2
                        CapJ_bw(13) = 3
                        CapJ_bw(14) = 7
                        CapJ_bw(15) = 10
                        CapJ_bw(16) = 18
                        CapJ_bw(17) = 0
                        CapJ_bw(18) = 5
                        CapJ_bw(19) = 8
                        CapJ_bw(20) = 16
                        CapJ_bw(21) = 18
                        CapJ_bw(22) = 18
                        CapJ_bw(23) = 1
                        CapJ_bw(24) = 4
                        CapJ_bw(25) = 6
                        CapJ_bw(26) = 14
                        CapJ_bw(27) = 8
                        CapJ_bw(28) = 18
                        CapJ_bw(29) = 7
                        CapJ_bw(30) = 7
                        CapJ_bw(31) = 10
                        SmallN_bw(1) = 0.112225607199012
                        SmallN_bw(2) = -3.39005953606712
                        SmallN_bw(3) = -32.0503911730094
                        SmallN_bw(4) = -197.5973051049
                        SmallN_bw(5) = -407.693861553446
                        SmallN_bw(6) = 13294.3775222331
                        SmallN_bw(7) = 1.70846839774007
                        SmallN_bw(8) = 37.3694198142245
                        SmallN_bw(9) = 3581.44365815434
                        SmallN_bw(10) = 423014.446424664
                        SmallN_bw(11) = -751071025.760063
                        SmallN_bw(12) = 52.3446127607898
                        SmallN_bw(13) = -228.351290812417
                        SmallN_bw(14) = -960652.417056937
                        SmallN_bw(15) = -80705929.2526074
                        SmallN_bw(16) = 1626980172256.69
                        SmallN_bw(17) = 0.772465073604171
                        SmallN_bw(18) = 46392.9973837746
                        SmallN_bw(19) = -13731788.5134128
                        SmallN_bw(20) = 1704703926305.12
                        SmallN_bw(21) = -25110462818730.8
                        SmallN_bw(22) = 31774883083552
                        SmallN_bw(23) = 53.8685623675312
                        SmallN_bw(24) = -55308.9094625169
                        SmallN_bw(25) = -1028615.22421405
                        SmallN_bw(26) = 2042494187562.34
                        SmallN_bw(27) = 273918446.626977
                        SmallN_bw(28) = -2639631463126850.0
                        SmallN_bw(29) = -1078908541.08088
                        SmallN_bw(30) = -29649262098.0124
                        SmallN_bw(31) = -1117549073234240.0
                End Select

            ' Region 3 reads only SubRegion 4 or 5. Values 1 to 3, which select tables in region
            ' 2, fall through here and load no table.
            Case 3
                Select Case SubRegion
                    ' Subregion 4: 33 terms. Exponents climb to 32 and 36, and coefficients grow
                    ' to about 7.3e43 at term 31, so the literals switch to E notation from term
                    ' 18 on.
                    Case 4
                        NumBackwardEqConstantValues = 33
                        ReDim CapI_bw(NumBackwardEqConstantValues)
                        ReDim CapJ_bw(NumBackwardEqConstantValues)
                        ReDim SmallN_bw(NumBackwardEqConstantValues)
                        CapI_bw(1) = 0
                        CapI_bw(2) = 0
                        CapI_bw(3) = 0
                        CapI_bw(4) = 1
                        CapI_bw(5) = 1
                        CapI_bw(6) = 1
                        CapI_bw(7) = 1
                        CapI_bw(8) = 1
                        CapI_bw(9) = 2
                        CapI_bw(10) = 2
                        CapI_bw(11) = 3
                        CapI_bw(12) = 3
                        CapI_bw(13) = 3
                        CapI_bw(14) = 4
                        CapI_bw(15) = 4
                        CapI_bw(16) = 4
                        CapI_bw(17) = 4
                        CapI_bw(18) = 5
                        CapI_bw(19) = 6
                        CapI_bw(20) = 7
                        CapI_bw(21) = 8
                        CapI_bw(22) = 10
                        CapI_bw(23) = 10
                        CapI_bw(24) = 14
                        CapI_bw(25) = 18
                        CapI_bw(26) = 20
                        CapI_bw(27) = 22
                        CapI_bw(28) = 22
                        CapI_bw(29) = 24
                        CapI_bw(30) = 28
                        CapI_bw(31) = 28
                        CapI_bw(32) = 32
                        CapI_bw(33) = 32
                        CapJ_bw(1) = 0
                        CapJ_bw(2) = 1
                        CapJ_bw(3) = 5
                        CapJ_bw(4) = 0
                        CapJ_bw(5) = 3
                        CapJ_bw(6) = 4
                        CapJ_bw(7) = 8
                        CapJ_bw(8) = 14
                        CapJ_bw(9) = 6
                        CapJ_bw(10) = 16
                        CapJ_bw(11) = 0
                        CapJ_bw(12) = 2
                        CapJ_bw(13) = 3
                        CapJ_bw(14) = 0
                        CapJ_bw(15) = 1
                        CapJ_bw(16) = 4
                        CapJ_bw(17) = 5
                        CapJ_bw(18) = 28
                        CapJ_bw(19) = 28
                        CapJ_bw(20) = 24
                        CapJ_bw(21) = 1
                        CapJ_bw(22) = 32
                        CapJ_bw(23) = 36
                        CapJ_bw(24) = 22
                        CapJ_bw(25) = 28
                        CapJ_bw(26) = 36
                        CapJ_bw(27) = 16
                        CapJ_bw(28) = 28
                        CapJ_bw(29) = 36
                        CapJ_bw(30) = 16
                        CapJ_bw(31) = 36
                        CapJ_bw(32) = 10
                        CapJ_bw(33) = 28
                        SmallN_bw(1) = 7.70889828326934
                        SmallN_bw(2) = -26.0835009128688
                        SmallN_bw(3) = 267.416218930389
                        SmallN_bw(4) = 17.2221089496844
                        SmallN_bw(5) = -293.54233214597
                        SmallN_bw(6) = 614.135601882478
                        SmallN_bw(7) = -61056.2757725674
                        SmallN_bw(8) = -65127225.1118219
                        SmallN_bw(9) = 73591.9313521937
                        SmallN_bw(10) = -11664650591.4191
                        SmallN_bw(11) = 35.5267086434461
                        SmallN_bw(12) = -596.144543825955
                        SmallN_bw(13) = -475.842430145708
                        SmallN_bw(14) = 69.6781965359503
                        SmallN_bw(15) = 335.674250377312
                        SmallN_bw(16) = 25052.6809130882
                        SmallN_bw(17) = 146997.380630766
                        SmallN_bw(18) = 5.38069315091534E+19
                        SmallN_bw(19) = 1.43619827291346E+21
                        SmallN_bw(20) = 3.64985866165994E+19
                        SmallN_bw(21) = -2547.41561156775
                        SmallN_bw(22) = 2.40120197096563E+27
                        SmallN_bw(23) = -3.93847464679496E+29
                        SmallN_bw(24) = 1.47073407024852E+24
                        SmallN_bw(25) = -4.26391250432059E+31
                        SmallN_bw(26) = 1.94509340621077E+38
                        SmallN_bw(27) = 6.66212132114896E+23
                        SmallN_bw(28) = 7.06777016552858E+33
                        SmallN_bw(29) = 1.75563621975576E+41
                        SmallN_bw(30) = 1.08408607429124E+28
                        SmallN_bw(31) = 7.30872705175151E+43
                        SmallN_bw(32) = 1.5914584739887E+24
                        SmallN_bw(33) = 3.77121605943324E+40
                    ' Subregion 5: 35 terms, the longest table in this routine, which gives the
                    ' largest arrays, 36 slots including the unused slot 0.
                    Case 5
                        NumBackwardEqConstantValues = 35
                        ReDim CapI_bw(NumBackwardEqConstantValues)
                        ReDim CapJ_bw(NumBackwardEqConstantValues)
                        ReDim SmallN_bw(NumBackwardEqConstantValues)
                        ' Unlike every other table here, this one starts with negative first
                        ' exponents, running from -12 up to 14. Terms 1 to 26 therefore divide by
                        ' powers of the first variable instead of multiplying, while all second
                        ' exponents are 0 or above.
                        CapI_bw(1) = -12
                        CapI_bw(2) = -12
                        CapI_bw(3) = -12
                        CapI_bw(4) = -12
                        CapI_bw(5) = -12
                        CapI_bw(6) = -10
                        CapI_bw(7) = -10
                        CapI_bw(8) = -10
                        CapI_bw(9) = -10
                        CapI_bw(10) = -8
                        CapI_bw(11) = -8
                        CapI_bw(12) = -6
                        CapI_bw(13) = -6
                        CapI_bw(14) = -6
                        CapI_bw(15) = -6
                        CapI_bw(16) = -5
                        CapI_bw(17) = -4
                        CapI_bw(18) = -4
                        CapI_bw(19) = -4
                        CapI_bw(20) = -3
                        CapI_bw(21) = -3
                        CapI_bw(22) = -3
                        CapI_bw(23) = -3
                        CapI_bw(24) = -2
                        CapI_bw(25) = -2
                        CapI_bw(26) = -1
                        CapI_bw(27) = 0
                        CapI_bw(28) = 2
                        CapI_bw(29) = 2
                        CapI_bw(30) = 5
                        CapI_bw(31) = 6
                        CapI_bw(32) = 8
                        CapI_bw(33) = 10
                        CapI_bw(34) = 14
                        CapI_bw(35) = 14
                        CapJ_bw(1) = 2
                        CapJ_bw(2) = 10
                        CapJ_bw(3) = 12
                        CapJ_bw(4) = 14
                        CapJ_bw(5) = 20
                        CapJ_bw(6) = 2
                        CapJ_bw(7) = 10
                        CapJ_bw(8) = 14
                        CapJ_bw(9) = 18
                        CapJ_bw(10) = 2
                        CapJ_bw(11) = 8
                        CapJ_bw(12) = 2
                        CapJ_bw(13) = 6
                        CapJ_bw(14) = 7
                        CapJ_bw(15) = 8
                        CapJ_bw(16) = 10
                        CapJ_bw(17) = 4
                        CapJ_bw(18) = 5
                        CapJ_bw(19) = 8
                        CapJ_bw(20) = 1
                        CapJ_bw(21) = 3
                        CapJ_bw(22) = 5
                        CapJ_bw(23) = 6
                        CapJ_bw(24) = 0
                        CapJ_bw(25) = 1
                        CapJ_bw(26) = 0
                        CapJ_bw(27) = 3
                        CapJ_bw(28) = 0
                        CapJ_bw(29) = 1
                        CapJ_bw(30) = 0
                        CapJ_bw(31) = 1
                        CapJ_bw(32) = 1
                        CapJ_bw(33) = 1
                        CapJ_bw(34) = 3
                        CapJ_bw(35) = 7
                        ' Coefficients here range in size from about 1.25e-13 (term 1, with first
                        ' exponent -12) up to about 5.69e9 (term 35).
                        SmallN_bw(1) = 1.25244360717979E-13
                        SmallN_bw(2) = -0.0126599322553713
                        SmallN_bw(3) = 5.06878030140626
                        SmallN_bw(4) = 31.7847171154202
                        SmallN_bw(5) = -391041.161399932
                        SmallN_bw(6) = -9.75733406392044E-11
                        SmallN_bw(7) = -18.6312419488279
                        SmallN_bw(8) = 510.973543414101
                        SmallN_bw(9) = 373847.005822362
                        SmallN_bw(10) = 2.99804024666572E-08
                        SmallN_bw(11) = 20.0544393820342
                        SmallN_bw(12) = -4.98030487662829E-06
                        SmallN_bw(13) = -10.230180636003
                        SmallN_bw(14) = 55.2819126990325
                        SmallN_bw(15) = -206.211367510878
                        SmallN_bw(16) = -7940.12232324823
                        SmallN_bw(17) = 7.82248472028153
                        SmallN_bw(18) = -58.6544326902468
                        SmallN_bw(19) = 3550.73647696481
                        SmallN_bw(20) = -0.000115303107290162
                        SmallN_bw(21) = -1.75092403171802
                        SmallN_bw(22) = 257.98168774816
                        SmallN_bw(23) = -727.048374179467
                        SmallN_bw(24) = 0.000121644822609198
                        SmallN_bw(25) = 0.0393137871762692
                        SmallN_bw(26) = 0.00704181005909296
                        SmallN_bw(27) = -82.910820069811
                        SmallN_bw(28) = -0.26517881813125
                        SmallN_bw(29) = 13.7531682453991
                        SmallN_bw(30) = -52.2394090753046
                        SmallN_bw(31) = 2405.56298941048
                        SmallN_bw(32) = -22736.1631268929
                        SmallN_bw(33) = 89074.6343932567
                        SmallN_bw(34) = -23923456.5822486
                        SmallN_bw(35) = 5687958081.29714
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Evaluates a fixed 25-term double power series in enthalpy and entropy and scales the sum by
    ''' 900. Its coefficients live in local arrays that are filled on every call, so it needs no
    ''' setup call and never touches the shared CapI_bw, CapJ_bw or SmallN_bw arrays. Enthalpy and
    ''' Entropy are passed ByRef but are only read.
    ''' </summary>
    Private Function GetT23_HSBoundary(ByRef Enthalpy As Double, ByRef Entropy As Double) As Double
        Dim i As Integer
        ' Declared with upper bound 25, so each array has indices 0 to 25. Slot 0 is never
        ' assigned, and the loop never reads it.
        Dim CapI(25) As Integer
        Dim CapJ(25) As Integer
        Dim SmallN(25) As Double

        ' Same handling as in the table loader: with EXE_Mode set, a runtime error in any later
        ' statement is skipped and execution continues with the next statement, instead of the
        ' error reaching the caller.
        If EXE_Mode Then On Error Resume Next

        ' Each line sets one term: first exponent, second exponent, coefficient. Unlike the
        ' pressure tables, both exponent lists hold negative values (first exponents -12 to 14,
        ' second exponents -12 to 10). The rows are sorted by the first exponent, then by the
        ' second.
        CapI(1) = -12 : CapJ(1) = 10 : SmallN(1) = 0.000629096260829810
        CapI(2) = -10 : CapJ(2) = 8 : SmallN(2) = -0.000823453502583165
        CapI(3) = -8 : CapJ(3) = 3 : SmallN(3) = 0.0000000515446951519474
        CapI(4) = -4 : CapJ(4) = 4 : SmallN(4) = -1.17565945784945
        CapI(5) = -3 : CapJ(5) = 3 : SmallN(5) = 3.48519684726192
        CapI(6) = -2 : CapJ(6) = -6 : SmallN(6) = -0.00000000000507837382408313
        CapI(7) = -2 : CapJ(7) = 2 : SmallN(7) = -2.84637670005479
        CapI(8) = -2 : CapJ(8) = 3 : SmallN(8) = -2.36092263939673
        CapI(9) = -2 : CapJ(9) = 4 : SmallN(9) = 6.01492324973779
        ' The only term with both exponents 0, so it adds SmallN(10) = 1.48039650824546 to the sum
        ' whatever the inputs.
        CapI(10) = 0 : CapJ(10) = 0 : SmallN(10) = 1.48039650824546
        CapI(11) = 1 : CapJ(11) = -3 : SmallN(11) = 0.000360075182221907
        CapI(12) = 1 : CapJ(12) = -2 : SmallN(12) = -0.0126700045009952
        CapI(13) = 1 : CapJ(13) = 10 : SmallN(13) = -1221843.32521413
        CapI(14) = 3 : CapJ(14) = -2 : SmallN(14) = 0.149276502463272
        CapI(15) = 3 : CapJ(15) = -1 : SmallN(15) = 0.698733471798484
        CapI(16) = 5 : CapJ(16) = -5 : SmallN(16) = -0.0252207040114321
        CapI(17) = 6 : CapJ(17) = -6 : SmallN(17) = 0.0147151930985213
        CapI(18) = 6 : CapJ(18) = -3 : SmallN(18) = -1.08618917681849
        CapI(19) = 8 : CapJ(19) = -8 : SmallN(19) = -0.000936875039816322
        CapI(20) = 8 : CapJ(20) = -2 : SmallN(20) = 81.9877897570217
        CapI(21) = 8 : CapJ(21) = -1 : SmallN(21) = -182.041861521835
        CapI(22) = 12 : CapJ(22) = -12 : SmallN(22) = 0.00000261907376402688
        CapI(23) = 12 : CapJ(23) = -1 : SmallN(23) = -29162.6417025961
        CapI(24) = 14 : CapJ(24) = -12 : SmallN(24) = 0.0000140660774926165
        CapI(25) = 14 : CapJ(25) = 1 : SmallN(25) = 7832370.62349385

        ' The running sum starts at 0; the function name serves as the accumulator until the
        ' scaling after the loop.
        GetT23_HSBoundary = 0

        ' The bound 25 is fixed and must match the number of rows set above. Adding a term means
        ' raising both the array size and this bound.
        For i = 1 To 25
            ' Each pass adds n × eta^I × sigma^J, where eta = Enthalpy/3000 - 0.727 and sigma =
            ' Entropy/5.3 - 0.864. For Enthalpy 3000 and Entropy 5.3, eta = 0.273 and sigma =
            ' 0.136, and term 25 adds 7832370.62349385 × 0.273^14 × 0.136, roughly 0.0136. The ^
            ' operator works in Double, so a negative exponent such as I = -12 in term 1 gives 1 /
            ' eta^12.
            GetT23_HSBoundary = GetT23_HSBoundary + SmallN(i) * (Enthalpy / 3000 - 0.727) ^ CapI(i) * (Entropy / 5.3 - 0.864) ^ CapJ(i)
        Next

        ' The factor is applied once to the whole sum, so each term's share of the result is 900
        ' times its own value. For example, the constant term 10 alone contributes
        ' 1.48039650824546 × 900, about 1332.36.
        GetT23_HSBoundary = 900 * GetT23_HSBoundary
    End Function

End Module
