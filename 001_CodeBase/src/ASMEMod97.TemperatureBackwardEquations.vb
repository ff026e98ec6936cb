' Loads one of ten fixed coefficient tables into shared module state: NumBackwardEqConstantValues
' receives the row count, and CapI_bw (or CapIreal_bw), CapJ_bw and SmallN_bw receive one table's
' rows at indices 1 through that count. The table is chosen by a region code, a property code and,
' for regions 2 and 3, a sub-region code. Nothing is returned, so any code that reads these arrays
' has to call the loader with matching codes first and finish reading before another call replaces
' them. Every table is ordered by its CapI_bw (or CapIreal_bw) value and, within equal values, by
' rising CapJ_bw. A code combination with no matching Case leaves the previous table and count in
' place.
Partial Module ASMEMod97

#Region "Backward Equations for Temperature"

    ''' <summary>
    ''' Selects a table through nested Select Case statements: first on CurrentRegion, then on
    ''' Property_Renamed, then on SubRegion for the regions that have sub-tables. The three
    ''' parameters are ByRef, but this sub only reads them and never assigns them. SubRegion
    ''' defaults to 0, and 0 matches no sub-table case. An omitted SubRegion therefore only works
    ''' for region 1, which ignores it. Worked cases: (1, 3) loads a 20-row table into CapI_bw,
    ''' while (2, 6, 1) loads a 46-row table into CapIreal_bw instead.
    ''' </summary>
    Private Sub SetTemperatureBackwardEquationConstantValues(ByRef CurrentRegion As Integer, ByRef Property_Renamed As Integer, Optional ByRef SubRegion As Integer = 0)

        ' When EXE_Mode is True, any run-time error in the rest of this procedure is skipped and
        ' execution continues at the next statement. A failing ReDim or assignment would then
        ' leave a partly filled or older table without telling the caller. When EXE_Mode is False,
        ' errors propagate to the caller as usual.
        If EXE_Mode Then On Error Resume Next
        ' No Select level here has a Case Else. A CurrentRegion other than 1, 2 or 3 falls
        ' straight through. NumBackwardEqConstantValues and all the arrays then keep whatever the
        ' previous call stored.
        Select Case CurrentRegion
            ' Region 1 picks its table by property code alone. SubRegion is never read on this
            ' path, so any value, including the default 0, gives the same result.
            Case 1
                ' Only property codes 3 and 6 have tables in region 1. Any other code leaves the
                ' shared count and arrays unchanged.
                Select Case Property_Renamed
                    ' Twenty rows. This table shows the ordering rule kept by every table in this
                    ' sub: CapI_bw never decreases from row to row, and within each equal CapI_bw
                    ' group CapJ_bw rises. For CapI_bw = 0 the group is 0, 1, 2, 6, 22, 32.
                    ' Inserting a row in the middle shifts every later index in all three arrays
                    ' together.
                    Case 3
                        ' The count is assigned before the ReDim statements because each ReDim
                        ' reads it as the upper bound. If an edit changes the number of rows, this
                        ' value must change with it.
                        NumBackwardEqConstantValues = 20
                        ' ReDim without Preserve discards the earlier table and creates a fresh
                        ' array with indices 0 through 20, which is 21 elements. No table in this
                        ' sub ever assigns index 0, so the data always occupies indices 1..N. All
                        ' three arrays get the same bound because row k is written at index k in
                        ' each of them.
                        ReDim CapI_bw(NumBackwardEqConstantValues)
                        ReDim CapJ_bw(NumBackwardEqConstantValues)
                        ReDim SmallN_bw(NumBackwardEqConstantValues)
                        ' Rows 1 to 6 have CapI_bw 0 and rows 7 to 13 have 1. Rows 14-15 have 2
                        ' and rows 16-17 have 3, followed by single rows for 4, 5 and 6. That
                        ' gives 6 + 7 + 2 + 2 + 1 + 1 + 1 = 20, which matches the count set above.
                        CapI_bw(1) = 0 : CapI_bw(2) = 0 : CapI_bw(3) = 0
                        CapI_bw(4) = 0 : CapI_bw(5) = 0 : CapI_bw(6) = 0
                        CapI_bw(7) = 1 : CapI_bw(8) = 1 : CapI_bw(9) = 1
                        CapI_bw(10) = 1 : CapI_bw(11) = 1 : CapI_bw(12) = 1
                        CapI_bw(13) = 1 : CapI_bw(14) = 2 : CapI_bw(15) = 2
                        CapI_bw(16) = 3 : CapI_bw(17) = 3 : CapI_bw(18) = 4
                        CapI_bw(19) = 5 : CapI_bw(20) = 6

                        ' CapJ_bw drops back to a smaller value wherever a new CapI_bw group
                        ' starts. In this table that happens at row 7 (0 after 32) and at row 14
                        ' (10 after 32).
                        CapJ_bw(1) = 0 : CapJ_bw(2) = 1 : CapJ_bw(3) = 2
                        CapJ_bw(4) = 6 : CapJ_bw(5) = 22 : CapJ_bw(6) = 32
                        CapJ_bw(7) = 0 : CapJ_bw(8) = 1 : CapJ_bw(9) = 2
                        CapJ_bw(10) = 3 : CapJ_bw(11) = 4 : CapJ_bw(12) = 10
                        CapJ_bw(13) = 32 : CapJ_bw(14) = 10 : CapJ_bw(15) = 32
                        CapJ_bw(16) = 10 : CapJ_bw(17) = 32 : CapJ_bw(18) = 32
                        CapJ_bw(19) = 32 : CapJ_bw(20) = 32

                        ' Each coefficient is written as a mantissa times a power of ten and is
                        ' evaluated again on every call. VB applies ^ before *, so this line is
                        ' (-0.238724899245210) * 1000 = -238.72489924521. Negative powers work the
                        ' same way: row 6 is -0.10866707695377 * 10^-5 = -1.0866707695377E-06.
                        SmallN_bw(1) = -0.238724899245210 * 10 ^ 3
                        SmallN_bw(2) = 0.404211886379450 * 10 ^ 3
                        SmallN_bw(3) = 0.113497468817180 * 10 ^ 3
                        SmallN_bw(4) = -0.584576160480390 * 10 ^ 1
                        ' This value is written as a plain decimal rather than in the
                        ' mantissa-and-power form. It equals -0.1528548241314 * 10 ^ -3, and the
                        ' two spellings give the same number.
                        SmallN_bw(5) = -0.0001528548241314
                        SmallN_bw(6) = -0.1086670769537700 * 10 ^ -5
                        SmallN_bw(7) = -0.1339174487260200 * 10 ^ 2
                        SmallN_bw(8) = 0.4321103918355900 * 10 ^ 2
                        SmallN_bw(9) = -0.5401006717050600 * 10 ^ 2
                        SmallN_bw(10) = 0.3053589220391600 * 10 ^ 2
                        SmallN_bw(11) = -0.6596474942363800 * 10 ^ 1
                        SmallN_bw(12) = 0.9396540087836300 * 10 ^ -2
                        SmallN_bw(13) = 0.1157364750534000 * 10 ^ -6
                        SmallN_bw(14) = -0.2585864128207300 * 10 ^ -4
                        SmallN_bw(15) = -0.4064436308479900 * 10 ^ -8
                        SmallN_bw(16) = 0.6645618619163500 * 10 ^ -7
                        SmallN_bw(17) = 0.8067073410302700 * 10 ^ -10
                        SmallN_bw(18) = -0.9347777121394700 * 10 ^ -12
                        SmallN_bw(19) = 0.5826544202060100 * 10 ^ -14
                        SmallN_bw(20) = -0.1502018595350300 * 10 ^ -16


                    ' This is the second region-1 table, again with 20 rows. Its CapI_bw groups
                    ' are 0 (rows 1-6), 1 (rows 7-12), 2 (rows 13-17), 3 (rows 18-19) and 4 (row
                    ' 20). The ReDim statements below drop whatever table was loaded before.
                    Case 6
                        NumBackwardEqConstantValues = 20
                        ReDim CapI_bw(NumBackwardEqConstantValues)
                        ReDim CapJ_bw(NumBackwardEqConstantValues)
                        ReDim SmallN_bw(NumBackwardEqConstantValues)

                        CapI_bw(1) = 0 : CapI_bw(2) = 0 : CapI_bw(3) = 0
                        CapI_bw(4) = 0 : CapI_bw(5) = 0 : CapI_bw(6) = 0
                        CapI_bw(7) = 1 : CapI_bw(8) = 1 : CapI_bw(9) = 1
                        CapI_bw(10) = 1 : CapI_bw(11) = 1 : CapI_bw(12) = 1
                        CapI_bw(13) = 2 : CapI_bw(14) = 2 : CapI_bw(15) = 2
                        CapI_bw(16) = 2 : CapI_bw(17) = 2 : CapI_bw(18) = 3
                        CapI_bw(19) = 3 : CapI_bw(20) = 4

                        CapJ_bw(1) = 0 : CapJ_bw(2) = 1 : CapJ_bw(3) = 2
                        CapJ_bw(4) = 3 : CapJ_bw(5) = 11 : CapJ_bw(6) = 31
                        CapJ_bw(7) = 0 : CapJ_bw(8) = 1 : CapJ_bw(9) = 2
                        CapJ_bw(10) = 3 : CapJ_bw(11) = 12 : CapJ_bw(12) = 31
                        CapJ_bw(13) = 0 : CapJ_bw(14) = 1 : CapJ_bw(15) = 2
                        CapJ_bw(16) = 9 : CapJ_bw(17) = 31 : CapJ_bw(18) = 10
                        CapJ_bw(19) = 32 : CapJ_bw(20) = 32


                        ' Magnitudes in this table run from 0.174782680583070 * 1000 =
                        ' 174.78268058307 in row 1 down to -0.30732199903668 * 10^-30, about
                        ' -3.07E-31, in row 20. That spans more than 32 orders of magnitude.
                        SmallN_bw(1) = 0.174782680583070 * 10 ^ 3
                        SmallN_bw(2) = 0.3480693089287300 * 10 ^ 2
                        SmallN_bw(3) = 0.6529258497845500 * 10 ^ 1
                        SmallN_bw(4) = 0.3303998177548900
                        SmallN_bw(5) = -0.1928138292319600 * 10 ^ -6
                        SmallN_bw(6) = -0.2490919724457300 * 10 ^ -22
                        SmallN_bw(7) = -0.2610763648933200
                        SmallN_bw(8) = 0.2259296598158600
                        SmallN_bw(9) = -0.642564633952260 * 10 ^ -1
                        SmallN_bw(10) = 0.7887628927052600 * 10 ^ -2
                        SmallN_bw(11) = 0.3567211060736600 * 10 ^ -9
                        SmallN_bw(12) = 0.1733249699489500 * 10 ^ -23
                        ' 0.0005660890065483700 is the plain-decimal form of 0.56608900654837 *
                        ' 10^-3. The trailing zeros do not change the value.
                        SmallN_bw(13) = 0.0005660890065483700
                        SmallN_bw(14) = -0.3263548313971700 * 10 ^ -3
                        SmallN_bw(15) = 0.4477828669063200 * 10 ^ -4
                        SmallN_bw(16) = -0.5132215690850700 * 10 ^ -9
                        SmallN_bw(17) = -0.4252265704220700 * 10 ^ -25
                        SmallN_bw(18) = 0.2640044136068900 * 10 ^ -12
                        SmallN_bw(19) = 0.7812460045972300 * 10 ^ -28
                        SmallN_bw(20) = -0.3073219990366800 * 10 ^ -30

                End Select
            ' In region 2 the table is chosen by property code and then by SubRegion, which must
            ' be 1, 2 or 3 here. The default 0, or any other value, matches nothing and leaves the
            ' previous table and count loaded.
            Case 2
                Select Case Property_Renamed
                    ' For property code 3, region 2 has three sub-tables with 34, 38 and 23 rows.
                    Case 3
                        Select Case SubRegion
                            ' Thirty-four rows with CapI_bw running from 0 to 7.
                            Case 1
                                NumBackwardEqConstantValues = 34
                                ' With the count set to 34 just above, each of these arrays gets
                                ' indices 0..34.
                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)

                                ' The CapI_bw groups are 0 (rows 1-6), 1 (rows 7-15), 2 (rows
                                ' 16-23), 3 (rows 24-25), 4 (rows 26-28), 5 (rows 29-31), 6 (rows
                                ' 32-33) and 7 (row 34). That gives 6 + 9 + 8 + 2 + 3 + 3 + 2 + 1
                                ' = 34.
                                CapI_bw(1) = 0 : CapI_bw(2) = 0 : CapI_bw(3) = 0
                                CapI_bw(4) = 0 : CapI_bw(5) = 0 : CapI_bw(6) = 0
                                CapI_bw(7) = 1 : CapI_bw(8) = 1 : CapI_bw(9) = 1
                                CapI_bw(10) = 1 : CapI_bw(11) = 1 : CapI_bw(12) = 1
                                CapI_bw(13) = 1 : CapI_bw(14) = 1 : CapI_bw(15) = 1
                                CapI_bw(16) = 2 : CapI_bw(17) = 2 : CapI_bw(18) = 2
                                CapI_bw(19) = 2 : CapI_bw(20) = 2 : CapI_bw(21) = 2
                                CapI_bw(22) = 2 : CapI_bw(23) = 2 : CapI_bw(24) = 3
                                CapI_bw(25) = 3 : CapI_bw(26) = 4 : CapI_bw(27) = 4
                                CapI_bw(28) = 4 : CapI_bw(29) = 5 : CapI_bw(30) = 5
                                CapI_bw(31) = 5 : CapI_bw(32) = 6 : CapI_bw(33) = 6
                                CapI_bw(34) = 7

                                CapJ_bw(1) = 0 : CapJ_bw(2) = 1 : CapJ_bw(3) = 2
                                CapJ_bw(4) = 3 : CapJ_bw(5) = 7 : CapJ_bw(6) = 20
                                CapJ_bw(7) = 0 : CapJ_bw(8) = 1 : CapJ_bw(9) = 2
                                CapJ_bw(10) = 3 : CapJ_bw(11) = 7 : CapJ_bw(12) = 9
                                CapJ_bw(13) = 11 : CapJ_bw(14) = 18 : CapJ_bw(15) = 44
                                CapJ_bw(16) = 0 : CapJ_bw(17) = 2 : CapJ_bw(18) = 7
                                CapJ_bw(19) = 36 : CapJ_bw(20) = 38 : CapJ_bw(21) = 40
                                CapJ_bw(22) = 42 : CapJ_bw(23) = 44 : CapJ_bw(24) = 24
                                CapJ_bw(25) = 44 : CapJ_bw(26) = 12 : CapJ_bw(27) = 32
                                CapJ_bw(28) = 44 : CapJ_bw(29) = 32 : CapJ_bw(30) = 36
                                CapJ_bw(31) = 42 : CapJ_bw(32) = 34 : CapJ_bw(33) = 44
                                CapJ_bw(34) = 28


                                ' 0.10898952318288 * 10 ^ 4 = 1089.8952318288. Coefficient sizes
                                ' in this table vary widely. Row 22 is -0.35948971410703 * 10^10,
                                ' about -3.59E+09, while row 16 is -0.61707422868339 * 10^-2,
                                ' about -6.17E-03.
                                SmallN_bw(1) = 0.10898952318288 * 10 ^ 4
                                SmallN_bw(2) = 0.84951654495535 * 10 ^ 3
                                SmallN_bw(3) = -0.1078174809182600 * 10 ^ 3
                                SmallN_bw(4) = 0.3315365480126300 * 10 ^ 2
                                SmallN_bw(5) = -0.7423201679024800 * 10 ^ 1
                                SmallN_bw(6) = 0.1176504872435600 * 10 ^ 2
                                SmallN_bw(7) = 0.1844574935579000 * 10 ^ 1
                                SmallN_bw(8) = -0.4179270054962400 * 10 ^ 1
                                SmallN_bw(9) = 0.6247819693581200 * 10 ^ 1
                                SmallN_bw(10) = -0.1734456310811400 * 10 ^ 2
                                SmallN_bw(11) = -0.2005817686209600 * 10 ^ 3
                                SmallN_bw(12) = 0.2719606547379600 * 10 ^ 3
                                SmallN_bw(13) = -0.4551131828581800 * 10 ^ 3
                                SmallN_bw(14) = 0.3091968860475500 * 10 ^ 4
                                SmallN_bw(15) = 0.2522664035787200 * 10 ^ 6
                                SmallN_bw(16) = -0.6170742286833900 * 10 ^ -2
                                SmallN_bw(17) = -0.3107804662958300 * 10 ^ 0
                                SmallN_bw(18) = 0.1167087307710700 * 10 ^ 2
                                SmallN_bw(19) = 0.1281279840404600 * 10 ^ 9
                                SmallN_bw(20) = -0.9855490962327600 * 10 ^ 9
                                SmallN_bw(21) = 0.2822454697300200 * 10 ^ 10
                                SmallN_bw(22) = -0.3594897141070300 * 10 ^ 10
                                SmallN_bw(23) = 0.1722734991319700 * 10 ^ 10
                                SmallN_bw(24) = -0.1355133424077500 * 10 ^ 5
                                SmallN_bw(25) = 0.1284873466465000 * 10 ^ 8
                                SmallN_bw(26) = 0.1386572428322600 * 10 ^ 1
                                SmallN_bw(27) = 0.2359883255651400 * 10 ^ 6
                                SmallN_bw(28) = -0.1310523654505400 * 10 ^ 8
                                SmallN_bw(29) = 0.7399983547476600 * 10 ^ 4
                                SmallN_bw(30) = -0.5519669703006000 * 10 ^ 6
                                SmallN_bw(31) = 0.3715408599623300 * 10 ^ 7
                                SmallN_bw(32) = 0.1912772923966000 * 10 ^ 5
                                SmallN_bw(33) = -0.4153516483563400 * 10 ^ 6
                                SmallN_bw(34) = -0.6245985519250700 * 10 ^ 2

                            ' Thirty-eight rows, the longest of the region-2 property-3 tables.
                            ' CapI_bw reaches 9 but never takes the value 8: rows 35-36 have 7,
                            ' and the last two rows, 37 and 38, have 9.
                            Case 2
                                NumBackwardEqConstantValues = 38
                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)
                                ' The CapI_bw groups are 0 (rows 1-8), 1 (rows 9-16), 2 (rows
                                ' 17-20), 3 (rows 21-24), 4 (rows 25-30), 5 (rows 31-33), 6 (row
                                ' 34), 7 (rows 35-36) and 9 (rows 37-38). The total is 38.
                                CapI_bw(1) = 0 : CapI_bw(2) = 0 : CapI_bw(3) = 0
                                CapI_bw(4) = 0 : CapI_bw(5) = 0 : CapI_bw(6) = 0
                                CapI_bw(7) = 0 : CapI_bw(8) = 0 : CapI_bw(9) = 1
                                CapI_bw(10) = 1 : CapI_bw(11) = 1 : CapI_bw(12) = 1
                                CapI_bw(13) = 1 : CapI_bw(14) = 1 : CapI_bw(15) = 1
                                CapI_bw(16) = 1 : CapI_bw(17) = 2 : CapI_bw(18) = 2
                                CapI_bw(19) = 2 : CapI_bw(20) = 2 : CapI_bw(21) = 3
                                CapI_bw(22) = 3 : CapI_bw(23) = 3 : CapI_bw(24) = 3
                                CapI_bw(25) = 4 : CapI_bw(26) = 4 : CapI_bw(27) = 4
                                CapI_bw(28) = 4 : CapI_bw(29) = 4 : CapI_bw(30) = 4
                                CapI_bw(31) = 5 : CapI_bw(32) = 5 : CapI_bw(33) = 5
                                CapI_bw(34) = 6 : CapI_bw(35) = 7 : CapI_bw(36) = 7
                                CapI_bw(37) = 9 : CapI_bw(38) = 9

                                ' In this table CapJ_bw takes only the values 0, 1, 2, 6, 8, 12,
                                ' 18, 24, 28 and 40, and each group lists its values in rising
                                ' order.
                                CapJ_bw(1) = 0 : CapJ_bw(2) = 1 : CapJ_bw(3) = 2
                                CapJ_bw(4) = 12 : CapJ_bw(5) = 18 : CapJ_bw(6) = 24
                                CapJ_bw(7) = 28 : CapJ_bw(8) = 40 : CapJ_bw(9) = 0
                                CapJ_bw(10) = 2 : CapJ_bw(11) = 6 : CapJ_bw(12) = 12
                                CapJ_bw(13) = 18 : CapJ_bw(14) = 24 : CapJ_bw(15) = 28
                                CapJ_bw(16) = 40 : CapJ_bw(17) = 2 : CapJ_bw(18) = 8
                                CapJ_bw(19) = 18 : CapJ_bw(20) = 40 : CapJ_bw(21) = 1
                                CapJ_bw(22) = 2 : CapJ_bw(23) = 12 : CapJ_bw(24) = 24
                                CapJ_bw(25) = 2 : CapJ_bw(26) = 12 : CapJ_bw(27) = 18
                                CapJ_bw(28) = 24 : CapJ_bw(29) = 28 : CapJ_bw(30) = 40
                                CapJ_bw(31) = 18 : CapJ_bw(32) = 24 : CapJ_bw(33) = 40
                                CapJ_bw(34) = 28 : CapJ_bw(35) = 2 : CapJ_bw(36) = 28
                                CapJ_bw(37) = 1 : CapJ_bw(38) = 40


                                ' 0.14895041079516 * 10 ^ 4 = 1489.5041079516.
                                SmallN_bw(1) = 0.14895041079516 * 10 ^ 4
                                SmallN_bw(2) = 0.743077983140340 * 10 ^ 3
                                SmallN_bw(3) = -0.977083187978370 * 10 ^ 2
                                SmallN_bw(4) = 0.2474246470567400 * 10 ^ 1
                                SmallN_bw(5) = -0.6328132001602600 * 10 ^ 0
                                SmallN_bw(6) = 0.1138595212965800 * 10 ^ 1
                                SmallN_bw(7) = -0.4781186364862500 * 10 ^ 0
                                ' 0.85208123431544 * 10 ^ -2 = 0.0085208123431544. Some mantissas
                                ' carry 14 digits and others are padded with zeros; the padding
                                ' does not change the value.
                                SmallN_bw(8) = 0.85208123431544 * 10 ^ -2
                                SmallN_bw(9) = 0.9374714737793200 * 10 ^ 0
                                SmallN_bw(10) = 0.3359311860491600 * 10 ^ 1
                                SmallN_bw(11) = 0.3380935560145400 * 10 ^ 1
                                SmallN_bw(12) = 0.1684453967190400 * 10 ^ 0
                                SmallN_bw(13) = 0.7387574523669500 * 10 ^ 0
                                SmallN_bw(14) = -0.4712873743618600 * 10 ^ 0
                                SmallN_bw(15) = 0.1502027313970700 * 10 ^ 0
                                SmallN_bw(16) = -0.2176411421975000 * 10 ^ -2
                                SmallN_bw(17) = -0.2181075532476100 * 10 ^ -1
                                SmallN_bw(18) = -0.1082978440367700 * 10 ^ 0
                                SmallN_bw(19) = -0.4633332463581200 * 10 ^ -1
                                SmallN_bw(20) = 0.7128035195955100 * 10 ^ -4
                                SmallN_bw(21) = 0.1103283178999900 * 10 ^ -3
                                SmallN_bw(22) = 0.1895524838790200 * 10 ^ -3
                                SmallN_bw(23) = 0.3089154116053700 * 10 ^ -2
                                SmallN_bw(24) = 0.1355550455494900 * 10 ^ -2
                                SmallN_bw(25) = 0.2864023747745600 * 10 ^ -6
                                SmallN_bw(26) = -0.1077985735751200 * 10 ^ -4
                                SmallN_bw(27) = -0.7646271245481400 * 10 ^ -4
                                SmallN_bw(28) = 0.1405239281831600 * 10 ^ -4
                                SmallN_bw(29) = -0.3108381433143400 * 10 ^ -4
                                SmallN_bw(30) = -0.1030273821210300 * 10 ^ -5
                                SmallN_bw(31) = 0.2821728163504000 * 10 ^ -6
                                SmallN_bw(32) = 0.1270490227194500 * 10 ^ -5
                                SmallN_bw(33) = 0.7380335346829200 * 10 ^ -7
                                SmallN_bw(34) = -0.1103013923890900 * 10 ^ -7
                                SmallN_bw(35) = -0.8145636520783300 * 10 ^ -13
                                SmallN_bw(36) = -0.2518054568296200 * 10 ^ -10
                                SmallN_bw(37) = -0.1756523396940700 * 10 ^ -17
                                SmallN_bw(38) = 0.8693415634416300 * 10 ^ -14


                            ' Twenty-three rows. This is the first table with negative CapI_bw
                            ' values, which run from -7 up to 6. The groups are two rows each for
                            ' -7, -6, -5, -2, -1, 0 and 1, one row for 2, and eight rows (16 to
                            ' 23) for 6.
                            Case 3
                                NumBackwardEqConstantValues = 23
                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)
                                CapI_bw(1) = -7 : CapI_bw(2) = -7 : CapI_bw(3) = -6
                                CapI_bw(4) = -6 : CapI_bw(5) = -5 : CapI_bw(6) = -5
                                CapI_bw(7) = -2 : CapI_bw(8) = -2 : CapI_bw(9) = -1
                                CapI_bw(10) = -1 : CapI_bw(11) = 0 : CapI_bw(12) = 0
                                CapI_bw(13) = 1 : CapI_bw(14) = 1 : CapI_bw(15) = 2
                                CapI_bw(16) = 6 : CapI_bw(17) = 6 : CapI_bw(18) = 6
                                CapI_bw(19) = 6 : CapI_bw(20) = 6 : CapI_bw(21) = 6
                                CapI_bw(22) = 6 : CapI_bw(23) = 6

                                CapJ_bw(1) = 0 : CapJ_bw(2) = 4 : CapJ_bw(3) = 0
                                CapJ_bw(4) = 2 : CapJ_bw(5) = 0 : CapJ_bw(6) = 2
                                CapJ_bw(7) = 0 : CapJ_bw(8) = 1 : CapJ_bw(9) = 0
                                CapJ_bw(10) = 2 : CapJ_bw(11) = 0 : CapJ_bw(12) = 1
                                CapJ_bw(13) = 4 : CapJ_bw(14) = 8 : CapJ_bw(15) = 4
                                CapJ_bw(16) = 0 : CapJ_bw(17) = 1 : CapJ_bw(18) = 4
                                CapJ_bw(19) = 10 : CapJ_bw(20) = 12 : CapJ_bw(21) = 16
                                CapJ_bw(22) = 20 : CapJ_bw(23) = 22


                                ' -0.32368398555242 * 10 ^ 13 = -3236839855524.2. This table spans
                                ' more than 25 orders of magnitude, from row 2 at about 7.33E+12
                                ' down to row 16 at 0.14559115658698 * 10^-12, about 1.46E-13.
                                SmallN_bw(1) = -0.32368398555242 * 10 ^ 13
                                SmallN_bw(2) = 0.73263350902181 * 10 ^ 13
                                SmallN_bw(3) = 0.35825089945447 * 10 ^ 12
                                SmallN_bw(4) = -0.5834013185159 * 10 ^ 12
                                SmallN_bw(5) = -0.1078306821747 * 10 ^ 11
                                SmallN_bw(6) = 0.20825544563171 * 10 ^ 11
                                SmallN_bw(7) = 0.61074783564516 * 10 ^ 6
                                SmallN_bw(8) = 0.85977722535580 * 10 ^ 6
                                SmallN_bw(9) = -0.2574572360417 * 10 ^ 5
                                SmallN_bw(10) = 0.31081088422714 * 10 ^ 5
                                SmallN_bw(11) = 0.12082315865936 * 10 ^ 4
                                SmallN_bw(12) = 0.48219755109255 * 10 ^ 3
                                SmallN_bw(13) = 0.379660012724860 * 10 ^ 1
                                SmallN_bw(14) = -0.108429848800770 * 10 ^ 2
                                SmallN_bw(15) = -0.45364172676660 * 10 ^ -1
                                SmallN_bw(16) = 0.145591156586980 * 10 ^ -12
                                SmallN_bw(17) = 0.11261597407230 * 10 ^ -11
                                SmallN_bw(18) = -0.17804982240686 * 10 ^ -10
                                SmallN_bw(19) = 0.12324579690832 * 10 ^ -6
                                SmallN_bw(20) = -0.11606921130984 * 10 ^ -5
                                SmallN_bw(21) = 0.27846367088554 * 10 ^ -4
                                SmallN_bw(22) = -0.59270038474176 * 10 ^ -3
                                SmallN_bw(23) = 0.12918582991878 * 10 ^ -2

                        End Select

                    ' Property code 6 in region 2 also has three sub-tables, with 46, 44 and 30
                    ' rows. Sub-table 1 stores its first column in a different array from every
                    ' other table in this sub.
                    Case 6
                        Select Case SubRegion
                            ' SubRegion 1 writes its first column into CapIreal_bw rather than
                            ' CapI_bw. Those values are fractional, in steps of 0.25 from -1.5 to
                            ' 1.5. CapI_bw is neither resized nor cleared on this path, so after
                            ' this case it still holds the previous call's table. After any other
                            ' case, CapIreal_bw likewise holds whatever this case last stored
                            ' there.
                            Case 1
                                ' Forty-six rows, the largest table in this sub.
                                NumBackwardEqConstantValues = 46
                                ' Only CapIreal_bw is resized here. Together with CapJ_bw and
                                ' SmallN_bw it gets indices 0..46.
                                ReDim CapIreal_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)

                                ' The groups are -1.5 (rows 1-6), -1.25 (rows 7-9), -1.0 (rows
                                ' 10-15), -0.75 (rows 16-17), -0.5 (rows 18-21), -0.25 (rows
                                ' 22-25), 0.25 (rows 26-29), 0.5 (rows 30-36), 0.75 (rows 37-40),
                                ' 1.0 (rows 41-42), 1.25 (rows 43-44) and 1.5 (rows 45-46). There
                                ' is no group for 0. The total is 46.
                                CapIreal_bw(1) = -1.5 : CapIreal_bw(2) = -1.5 : CapIreal_bw(3) = -1.5
                                CapIreal_bw(4) = -1.5 : CapIreal_bw(5) = -1.5 : CapIreal_bw(6) = -1.5
                                CapIreal_bw(7) = -1.25 : CapIreal_bw(8) = -1.25 : CapIreal_bw(9) = -1.25
                                CapIreal_bw(10) = -1.0 : CapIreal_bw(11) = -1.0 : CapIreal_bw(12) = -1.0
                                CapIreal_bw(13) = -1.0 : CapIreal_bw(14) = -1.0 : CapIreal_bw(15) = -1.0
                                CapIreal_bw(16) = -0.75 : CapIreal_bw(17) = -0.75 : CapIreal_bw(18) = -0.5
                                CapIreal_bw(19) = -0.5 : CapIreal_bw(20) = -0.5 : CapIreal_bw(21) = -0.5
                                CapIreal_bw(22) = -0.25 : CapIreal_bw(23) = -0.25 : CapIreal_bw(24) = -0.25
                                CapIreal_bw(25) = -0.25 : CapIreal_bw(26) = 0.25 : CapIreal_bw(27) = 0.25
                                CapIreal_bw(28) = 0.25 : CapIreal_bw(29) = 0.25 : CapIreal_bw(30) = 0.5
                                CapIreal_bw(31) = 0.5 : CapIreal_bw(32) = 0.5 : CapIreal_bw(33) = 0.5
                                CapIreal_bw(34) = 0.5 : CapIreal_bw(35) = 0.5 : CapIreal_bw(36) = 0.5
                                CapIreal_bw(37) = 0.75 : CapIreal_bw(38) = 0.75 : CapIreal_bw(39) = 0.75
                                CapIreal_bw(40) = 0.75 : CapIreal_bw(41) = 1.0 : CapIreal_bw(42) = 1.0
                                CapIreal_bw(43) = 1.25 : CapIreal_bw(44) = 1.25 : CapIreal_bw(45) = 1.5
                                CapIreal_bw(46) = 1.5

                                ' CapJ_bw is negative in rows 1 to 25, which are exactly the rows
                                ' with negative CapIreal_bw. From row 26 on it is zero or
                                ' positive. Within each group it still rises; for the -1.5 group
                                ' it runs -24, -23, -19, -13, -11, -10.
                                CapJ_bw(1) = -24 : CapJ_bw(2) = -23 : CapJ_bw(3) = -19
                                CapJ_bw(4) = -13 : CapJ_bw(5) = -11 : CapJ_bw(6) = -10
                                CapJ_bw(7) = -19 : CapJ_bw(8) = -15 : CapJ_bw(9) = -6
                                CapJ_bw(10) = -26 : CapJ_bw(11) = -21 : CapJ_bw(12) = -17
                                CapJ_bw(13) = -16 : CapJ_bw(14) = -9 : CapJ_bw(15) = -8
                                CapJ_bw(16) = -15 : CapJ_bw(17) = -14 : CapJ_bw(18) = -26
                                CapJ_bw(19) = -13 : CapJ_bw(20) = -9 : CapJ_bw(21) = -7
                                CapJ_bw(22) = -27 : CapJ_bw(23) = -25 : CapJ_bw(24) = -11
                                CapJ_bw(25) = -6 : CapJ_bw(26) = 1 : CapJ_bw(27) = 4
                                CapJ_bw(28) = 8 : CapJ_bw(29) = 11 : CapJ_bw(30) = 0
                                CapJ_bw(31) = 1 : CapJ_bw(32) = 5 : CapJ_bw(33) = 6
                                CapJ_bw(34) = 10 : CapJ_bw(35) = 14 : CapJ_bw(36) = 16
                                CapJ_bw(37) = 0 : CapJ_bw(38) = 4 : CapJ_bw(39) = 9
                                CapJ_bw(40) = 17 : CapJ_bw(41) = 7 : CapJ_bw(42) = 18
                                CapJ_bw(43) = 3 : CapJ_bw(44) = 15 : CapJ_bw(45) = 5
                                CapJ_bw(46) = 18

                                ' -0.392359838619840 * 10 ^ 6 = -392359.83861984.
                                SmallN_bw(1) = -0.392359838619840 * 10 ^ 6
                                SmallN_bw(2) = 0.515265738272700 * 10 ^ 6
                                SmallN_bw(3) = 0.404824431610480 * 10 ^ 5
                                SmallN_bw(4) = -0.3219379092390200 * 10 ^ 3
                                SmallN_bw(5) = 0.9696142421869400 * 10 ^ 2
                                SmallN_bw(6) = -0.2286784637177300 * 10 ^ 2
                                SmallN_bw(7) = -0.4494291412435700 * 10 ^ 6
                                SmallN_bw(8) = -0.5011833602016600 * 10 ^ 4
                                ' Multiplying by 10 ^ 0 multiplies by 1, so the stored value is
                                ' the mantissa itself, 0.35684463560015.
                                SmallN_bw(9) = 0.3568446356001500 * 10 ^ 0
                                SmallN_bw(10) = 0.4423533584819000 * 10 ^ 5
                                SmallN_bw(11) = -0.1367338881170800 * 10 ^ 5
                                SmallN_bw(12) = 0.4216326020786400 * 10 ^ 6
                                SmallN_bw(13) = 0.2251692583747500 * 10 ^ 5
                                SmallN_bw(14) = 0.4744214486564600 * 10 ^ 3
                                SmallN_bw(15) = -0.1493113079764700 * 10 ^ 3
                                SmallN_bw(16) = -0.1978112632045200 * 10 ^ 6
                                SmallN_bw(17) = -0.2355439947076000 * 10 ^ 5
                                SmallN_bw(18) = -0.1907061630207600 * 10 ^ 5
                                SmallN_bw(19) = 0.5537566988316400 * 10 ^ 5
                                SmallN_bw(20) = 0.3829369143736300 * 10 ^ 4
                                SmallN_bw(21) = -0.6039186058056700 * 10 ^ 3
                                SmallN_bw(22) = 0.1936310262033100 * 10 ^ 4
                                SmallN_bw(23) = 0.4266064369861000 * 10 ^ 4
                                SmallN_bw(24) = -0.5978063887271800 * 10 ^ 4
                                SmallN_bw(25) = -0.7040146392686200 * 10 ^ 3
                                SmallN_bw(26) = 0.3383678410755300 * 10 ^ 3
                                SmallN_bw(27) = 0.2086278663518700 * 10 ^ 2
                                SmallN_bw(28) = 0.3383417265619600 * 10 ^ -1
                                SmallN_bw(29) = -0.4312442841489300 * 10 ^ -4
                                SmallN_bw(30) = 0.1665379135641200 * 10 ^ 3
                                SmallN_bw(31) = -0.1398629205589800 * 10 ^ 3
                                SmallN_bw(32) = -0.7884954799987200 * 10 ^ 0
                                SmallN_bw(33) = 0.7213241175387200 * 10 ^ -1
                                SmallN_bw(34) = -0.5975483939828300 * 10 ^ -2
                                SmallN_bw(35) = -0.1214135895390400 * 10 ^ -4
                                SmallN_bw(36) = 0.2322709673387100 * 10 ^ -6
                                SmallN_bw(37) = -0.1053846356619400 * 10 ^ 2
                                SmallN_bw(38) = 0.2071892549650200 * 10 ^ 1
                                SmallN_bw(39) = -0.7219315526042700 * 10 ^ -1
                                SmallN_bw(40) = 0.2074988708112000 * 10 ^ -6
                                SmallN_bw(41) = -0.1834065791137900 * 10 ^ -1
                                SmallN_bw(42) = 0.2903627234869600 * 10 ^ -6
                                SmallN_bw(43) = 0.2103752789361900 * 10 ^ 0
                                SmallN_bw(44) = 0.2568123973000000 * 10 ^ -3
                                SmallN_bw(45) = -0.1279900293378100 * 10 ^ -1
                                SmallN_bw(46) = -0.8219810265201800 * 10 ^ -5

                            ' Forty-four rows whose integer first column goes back into CapI_bw. A
                            ' caller that loads SubRegion 1 and then SubRegion 2 therefore has to
                            ' read a different array for that column.
                            Case 2
                                NumBackwardEqConstantValues = 44
                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)

                                ' The CapI_bw groups run from -6 to 5 with sizes 2, 2, 3, 4, 4, 5,
                                ' 7, 6, 3, 3, 2 and 3. The total is 44, and the largest group is
                                ' CapI_bw 0 in rows 21-27.
                                CapI_bw(1) = -6 : CapI_bw(2) = -6 : CapI_bw(3) = -5
                                CapI_bw(4) = -5 : CapI_bw(5) = -4 : CapI_bw(6) = -4
                                CapI_bw(7) = -4 : CapI_bw(8) = -3 : CapI_bw(9) = -3
                                CapI_bw(10) = -3 : CapI_bw(11) = -3 : CapI_bw(12) = -2
                                CapI_bw(13) = -2 : CapI_bw(14) = -2 : CapI_bw(15) = -2
                                CapI_bw(16) = -1 : CapI_bw(17) = -1 : CapI_bw(18) = -1
                                CapI_bw(19) = -1 : CapI_bw(20) = -1 : CapI_bw(21) = 0
                                CapI_bw(22) = 0 : CapI_bw(23) = 0 : CapI_bw(24) = 0
                                CapI_bw(25) = 0 : CapI_bw(26) = 0 : CapI_bw(27) = 0
                                CapI_bw(28) = 1 : CapI_bw(29) = 1 : CapI_bw(30) = 1
                                CapI_bw(31) = 1 : CapI_bw(32) = 1 : CapI_bw(33) = 1
                                CapI_bw(34) = 2 : CapI_bw(35) = 2 : CapI_bw(36) = 2
                                CapI_bw(37) = 3 : CapI_bw(38) = 3 : CapI_bw(39) = 3
                                CapI_bw(40) = 4 : CapI_bw(41) = 4 : CapI_bw(42) = 5
                                CapI_bw(43) = 5 : CapI_bw(44) = 5

                                CapJ_bw(1) = 0 : CapJ_bw(2) = 11 : CapJ_bw(3) = 0
                                CapJ_bw(4) = 11 : CapJ_bw(5) = 0 : CapJ_bw(6) = 1
                                CapJ_bw(7) = 11 : CapJ_bw(8) = 0 : CapJ_bw(9) = 1
                                CapJ_bw(10) = 11 : CapJ_bw(11) = 12 : CapJ_bw(12) = 0
                                CapJ_bw(13) = 1 : CapJ_bw(14) = 6 : CapJ_bw(15) = 10
                                CapJ_bw(16) = 0 : CapJ_bw(17) = 1 : CapJ_bw(18) = 5
                                CapJ_bw(19) = 8 : CapJ_bw(20) = 9 : CapJ_bw(21) = 0
                                CapJ_bw(22) = 1 : CapJ_bw(23) = 2 : CapJ_bw(24) = 4
                                CapJ_bw(25) = 5 : CapJ_bw(26) = 6 : CapJ_bw(27) = 9
                                CapJ_bw(28) = 0 : CapJ_bw(29) = 1 : CapJ_bw(30) = 2
                                CapJ_bw(31) = 3 : CapJ_bw(32) = 7 : CapJ_bw(33) = 8
                                CapJ_bw(34) = 0 : CapJ_bw(35) = 1 : CapJ_bw(36) = 5
                                CapJ_bw(37) = 0 : CapJ_bw(38) = 1 : CapJ_bw(39) = 3
                                CapJ_bw(40) = 0 : CapJ_bw(41) = 1 : CapJ_bw(42) = 0
                                CapJ_bw(43) = 1 : CapJ_bw(44) = 2

                                ' 0.31687665083497 * 10 ^ 6 = 316876.65083497. The largest
                                ' coefficients fall in the CapJ_bw = 0 rows of the most negative
                                ' groups. Rows 1, 3 and 5 are about 3.17E+05, -3.99E+05 and
                                ' 2.24E+05.
                                SmallN_bw(1) = 0.31687665083497 * 10 ^ 6
                                SmallN_bw(2) = 0.20864175881858 * 10 ^ 2
                                SmallN_bw(3) = -0.39859399803599 * 10 ^ 6
                                SmallN_bw(4) = -0.21816058518877 * 10 ^ 2
                                SmallN_bw(5) = 0.22369785194242 * 10 ^ 6
                                SmallN_bw(6) = -0.27841703445817 * 10 ^ 4
                                SmallN_bw(7) = 0.99207436071480 * 10 ^ 1
                                SmallN_bw(8) = -0.75197512299157 * 10 ^ 5
                                SmallN_bw(9) = 0.29708605951158 * 10 ^ 4
                                SmallN_bw(10) = -0.34406878548526 * 10 ^ 1
                                SmallN_bw(11) = 0.38815564249115 * 10 ^ 0
                                SmallN_bw(12) = 0.17511295085750 * 10 ^ 5
                                SmallN_bw(13) = -0.14237112854449 * 10 ^ 4
                                SmallN_bw(14) = 0.10943803364167 * 10 ^ 1
                                SmallN_bw(15) = 0.89971619308495 * 10 ^ 0
                                SmallN_bw(16) = -0.33759740098958 * 10 ^ 4
                                SmallN_bw(17) = 0.47162885818355 * 10 ^ 3
                                SmallN_bw(18) = -0.19188241993679 * 10 ^ 1
                                SmallN_bw(19) = 0.41078580492196 * 10 ^ 0
                                SmallN_bw(20) = -0.33465378172097 * 10 ^ 0
                                SmallN_bw(21) = 0.13870034777505 * 10 ^ 4
                                SmallN_bw(22) = -0.40663326195838 * 10 ^ 3
                                SmallN_bw(23) = 0.41727347159610 * 10 ^ 2
                                SmallN_bw(24) = 0.21932549434532 * 10 ^ 1
                                SmallN_bw(25) = -0.10320050009077 * 10 ^ 1
                                SmallN_bw(26) = 0.35882943516703 * 10 ^ 0
                                SmallN_bw(27) = 0.52511453726066 * 10 ^ -2
                                SmallN_bw(28) = 0.12838916450705 * 10 ^ 2
                                SmallN_bw(29) = -0.28642437219381 * 10 ^ 1
                                SmallN_bw(30) = 0.56912683664855 * 10 ^ 0
                                SmallN_bw(31) = -0.99962954584931 * 10 ^ -1
                                SmallN_bw(32) = -0.32632037778459 * 10 ^ -2
                                SmallN_bw(33) = 0.23320922576723 * 10 ^ -3
                                ' -0.15334809857450 has no power-of-ten factor and is stored
                                ' exactly as written.
                                SmallN_bw(34) = -0.15334809857450
                                SmallN_bw(35) = 0.29072288239902 * 10 ^ -1
                                SmallN_bw(36) = 0.37534702741167 * 10 ^ -3
                                SmallN_bw(37) = 0.17296691702711 * 10 ^ -2
                                SmallN_bw(38) = -0.38556050844504 * 10 ^ -3
                                SmallN_bw(39) = -0.35017712292608 * 10 ^ -4
                                SmallN_bw(40) = -0.14566393631492 * 10 ^ -4
                                SmallN_bw(41) = 0.56420857267269 * 10 ^ -5
                                SmallN_bw(42) = 0.41286150074605 * 10 ^ -7
                                SmallN_bw(43) = -0.20684671118824 * 10 ^ -7
                                SmallN_bw(44) = 0.16409393674725 * 10 ^ -8


                            ' Thirty rows with CapI_bw from -2 to 7. The group sizes are 2, 1, 4,
                            ' 4, 3, 3, 3, 3, 2 and 5, and the last five rows (26 to 30) all have
                            ' CapI_bw 7.
                            Case 3
                                NumBackwardEqConstantValues = 30

                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)

                                CapI_bw(1) = -2 : CapI_bw(2) = -2 : CapI_bw(3) = -1
                                CapI_bw(4) = 0 : CapI_bw(5) = 0 : CapI_bw(6) = 0
                                CapI_bw(7) = 0 : CapI_bw(8) = 1 : CapI_bw(9) = 1
                                CapI_bw(10) = 1 : CapI_bw(11) = 1 : CapI_bw(12) = 2
                                CapI_bw(13) = 2 : CapI_bw(14) = 2 : CapI_bw(15) = 3
                                CapI_bw(16) = 3 : CapI_bw(17) = 3 : CapI_bw(18) = 4
                                CapI_bw(19) = 4 : CapI_bw(20) = 4 : CapI_bw(21) = 5
                                CapI_bw(22) = 5 : CapI_bw(23) = 5 : CapI_bw(24) = 6
                                CapI_bw(25) = 6 : CapI_bw(26) = 7 : CapI_bw(27) = 7
                                CapI_bw(28) = 7 : CapI_bw(29) = 7 : CapI_bw(30) = 7

                                CapJ_bw(1) = 0 : CapJ_bw(2) = 1 : CapJ_bw(3) = 0
                                CapJ_bw(4) = 0 : CapJ_bw(5) = 1 : CapJ_bw(6) = 2
                                CapJ_bw(7) = 3 : CapJ_bw(8) = 0 : CapJ_bw(9) = 1
                                CapJ_bw(10) = 3 : CapJ_bw(11) = 4 : CapJ_bw(12) = 0
                                CapJ_bw(13) = 1 : CapJ_bw(14) = 2 : CapJ_bw(15) = 0
                                CapJ_bw(16) = 1 : CapJ_bw(17) = 5 : CapJ_bw(18) = 0
                                CapJ_bw(19) = 1 : CapJ_bw(20) = 4 : CapJ_bw(21) = 0
                                CapJ_bw(22) = 1 : CapJ_bw(23) = 2 : CapJ_bw(24) = 0
                                CapJ_bw(25) = 1 : CapJ_bw(26) = 0 : CapJ_bw(27) = 1
                                CapJ_bw(28) = 3 : CapJ_bw(29) = 4 : CapJ_bw(30) = 5

                                ' 0.90968501005365 * 10 ^ 3 = 909.68501005365.
                                SmallN_bw(1) = 0.90968501005365 * 10 ^ 3
                                SmallN_bw(2) = 0.2404566708842 * 10 ^ 4
                                SmallN_bw(3) = -0.5916232638713 * 10 ^ 3
                                SmallN_bw(4) = 0.54145404128074 * 10 ^ 3
                                SmallN_bw(5) = -0.27098308411192 * 10 ^ 3
                                SmallN_bw(6) = 0.979765250979260 * 10 ^ 3
                                SmallN_bw(7) = -0.4696677295943500 * 10 ^ 3
                                SmallN_bw(8) = 0.1439927460472300 * 10 ^ 2
                                SmallN_bw(9) = -0.1910420423042900 * 10 ^ 2
                                SmallN_bw(10) = 0.5329916711197100 * 10 ^ 1
                                SmallN_bw(11) = -0.2125297537593400 * 10 ^ 2
                                SmallN_bw(12) = -0.3114733441376 * 10 ^ 0
                                SmallN_bw(13) = 0.603348408946230 * 10 ^ 0
                                SmallN_bw(14) = -0.4276483970250900 * 10 ^ -1
                                SmallN_bw(15) = 0.5818559725525900 * 10 ^ -2
                                SmallN_bw(16) = -0.1459700828475300 * 10 ^ -1
                                SmallN_bw(17) = 0.5663117563102700 * 10 ^ -2
                                SmallN_bw(18) = -0.7615586458457700 * 10 ^ -4
                                SmallN_bw(19) = 0.2244034291933200 * 10 ^ -3
                                SmallN_bw(20) = -0.1256109501341300 * 10 ^ -4
                                SmallN_bw(21) = 0.6332313266093400 * 10 ^ -6
                                SmallN_bw(22) = -0.2054198967537500 * 10 ^ -5
                                SmallN_bw(23) = 0.3640537039008200 * 10 ^ -7
                                SmallN_bw(24) = -0.2975989778921500 * 10 ^ -8
                                SmallN_bw(25) = 0.1013661852976300 * 10 ^ -7
                                SmallN_bw(26) = 0.599257196923510 * 10 ^ -11
                                SmallN_bw(27) = -0.2067787010516400 * 10 ^ -10
                                SmallN_bw(28) = -0.2087427818188600 * 10 ^ -10
                                ' 0.101621668250889000 * 10 ^ -9 = 1.01621668250889E-10. The extra
                                ' trailing zeros in the mantissa do not change the value.
                                SmallN_bw(29) = 0.101621668250889000 * 10 ^ -9
                                SmallN_bw(30) = -0.1642982828134700 * 10 ^ -9
                        End Select
                End Select
            ' Region 3 uses SubRegion values 4 and 5, not 1 to 3, so sub-region numbers mean
            ' different things in different regions. Passing 1, 2 or 3 with region 3 matches
            ' nothing, and the previous table stays loaded.
            Case 3
                Select Case Property_Renamed
                    ' Property code 3 in region 3 has a 31-row table for SubRegion 4 and a 33-row
                    ' table for SubRegion 5. Any other SubRegion leaves the shared state
                    ' unchanged.
                    Case 3
                        Select Case SubRegion
                            ' Thirty-one rows with CapI_bw from -12 to 12. The first eight rows
                            ' all have -12.
                            Case 4
                                NumBackwardEqConstantValues = 31

                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)

                                ' The group sizes for -12, -10, -8, -5, -3, -2, -1, 0, 1, 3, 4, 10
                                ' and 12 are 8, 3, 4, 1, 1, 3, 2, 2, 1, 2, 2, 1 and 1. Their sum
                                ' is 31.
                                CapI_bw(1) = -12 : CapI_bw(2) = -12 : CapI_bw(3) = -12
                                CapI_bw(4) = -12 : CapI_bw(5) = -12 : CapI_bw(6) = -12
                                CapI_bw(7) = -12 : CapI_bw(8) = -12 : CapI_bw(9) = -10
                                CapI_bw(10) = -10 : CapI_bw(11) = -10 : CapI_bw(12) = -8
                                CapI_bw(13) = -8 : CapI_bw(14) = -8 : CapI_bw(15) = -8
                                CapI_bw(16) = -5 : CapI_bw(17) = -3 : CapI_bw(18) = -2
                                CapI_bw(19) = -2 : CapI_bw(20) = -2 : CapI_bw(21) = -1
                                CapI_bw(22) = -1 : CapI_bw(23) = 0 : CapI_bw(24) = 0
                                CapI_bw(25) = 1 : CapI_bw(26) = 3 : CapI_bw(27) = 3
                                CapI_bw(28) = 4 : CapI_bw(29) = 4 : CapI_bw(30) = 10
                                CapI_bw(31) = 12

                                CapJ_bw(1) = 0 : CapJ_bw(2) = 1 : CapJ_bw(3) = 2
                                CapJ_bw(4) = 6 : CapJ_bw(5) = 14 : CapJ_bw(6) = 16
                                CapJ_bw(7) = 20 : CapJ_bw(8) = 22 : CapJ_bw(9) = 1
                                CapJ_bw(10) = 5 : CapJ_bw(11) = 12 : CapJ_bw(12) = 0
                                CapJ_bw(13) = 2 : CapJ_bw(14) = 4 : CapJ_bw(15) = 10
                                CapJ_bw(16) = 2 : CapJ_bw(17) = 0 : CapJ_bw(18) = 1
                                CapJ_bw(19) = 3 : CapJ_bw(20) = 4 : CapJ_bw(21) = 0
                                CapJ_bw(22) = 2 : CapJ_bw(23) = 0 : CapJ_bw(24) = 1
                                CapJ_bw(25) = 1 : CapJ_bw(26) = 0 : CapJ_bw(27) = 1
                                CapJ_bw(28) = 0 : CapJ_bw(29) = 3 : CapJ_bw(30) = 4
                                CapJ_bw(31) = 5

                                ' -0.133645667811215 * 10 ^ -6 = -1.33645667811215E-07. Row 8 is
                                ' in the same CapI_bw group and equals -0.267569329111439 * 10^7,
                                ' about -2.68E+06. Coefficients within that one group therefore
                                ' differ by about 13 orders of magnitude.
                                SmallN_bw(1) = -0.133645667811215 * 10 ^ -6
                                SmallN_bw(2) = 0.455912656802978 * 10 ^ -5
                                SmallN_bw(3) = -0.146294640700979 * 10 ^ -4
                                SmallN_bw(4) = 0.63934131297008 * 10 ^ -2
                                SmallN_bw(5) = 0.372783927268847 * 10 ^ 3
                                SmallN_bw(6) = -0.718654377460447 * 10 ^ 4
                                SmallN_bw(7) = 0.5734947521034 * 10 ^ 6
                                SmallN_bw(8) = -0.267569329111439 * 10 ^ 7
                                SmallN_bw(9) = -0.334066283302614 * 10 ^ -4
                                SmallN_bw(10) = -0.245479214069597 * 10 ^ -1
                                SmallN_bw(11) = 0.478087847764996 * 10 ^ 2
                                SmallN_bw(12) = 0.7646641318189040 * 10 ^ -5
                                SmallN_bw(13) = 0.128350627676972 * 10 ^ -2
                                SmallN_bw(14) = 0.171219081377331 * 10 ^ -1
                                SmallN_bw(15) = -0.851007304583213 * 10 ^ 1
                                SmallN_bw(16) = -0.136513461629781 * 10 ^ -1
                                SmallN_bw(17) = -0.384460997596657 * 10 ^ -5
                                SmallN_bw(18) = 0.337423807911655 * 10 ^ -2
                                SmallN_bw(19) = -0.551624873066791 * 10 ^ 0
                                SmallN_bw(20) = 0.72920227710747 * 10 ^ 0
                                SmallN_bw(21) = -0.992522757376041 * 10 ^ -2
                                SmallN_bw(22) = -0.119308831407288 * 10 ^ 0
                                SmallN_bw(23) = 0.793929190615421 * 10 ^ 0
                                SmallN_bw(24) = 0.454270731799386 * 10 ^ 0
                                SmallN_bw(25) = 0.20999859125991 * 10 ^ 0
                                SmallN_bw(26) = -0.6421098239047380 * 10 ^ -2
                                SmallN_bw(27) = -0.2351558686045400 * 10 ^ -1
                                SmallN_bw(28) = 0.252233108341612 * 10 ^ -2
                                SmallN_bw(29) = -0.764885133368119 * 10 ^ -2
                                SmallN_bw(30) = 0.136176427574291 * 10 ^ -1
                                SmallN_bw(31) = -0.133027883575669 * 10 ^ -1


                            ' Thirty-three rows with CapI_bw from -12 to 8. The last five rows (29
                            ' to 33) all have CapJ_bw 1, each with a different CapI_bw: 1, 3, 5, 6
                            ' and 8.
                            Case 5
                                NumBackwardEqConstantValues = 33
                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)

                                ' The group sizes for -12, -10, -8, -6, -4, -3, -2, -1 and 0 are
                                ' 2, 5, 5, 3, 2, 1, 2, 6 and 2. Five single rows follow, giving 33
                                ' in total.
                                CapI_bw(1) = -12 : CapI_bw(2) = -12 : CapI_bw(3) = -10
                                CapI_bw(4) = -10 : CapI_bw(5) = -10 : CapI_bw(6) = -10
                                CapI_bw(7) = -10 : CapI_bw(8) = -8 : CapI_bw(9) = -8
                                CapI_bw(10) = -8 : CapI_bw(11) = -8 : CapI_bw(12) = -8
                                CapI_bw(13) = -6 : CapI_bw(14) = -6 : CapI_bw(15) = -6
                                CapI_bw(16) = -4 : CapI_bw(17) = -4 : CapI_bw(18) = -3
                                CapI_bw(19) = -2 : CapI_bw(20) = -2 : CapI_bw(21) = -1
                                CapI_bw(22) = -1 : CapI_bw(23) = -1 : CapI_bw(24) = -1
                                CapI_bw(25) = -1 : CapI_bw(26) = -1 : CapI_bw(27) = 0
                                CapI_bw(28) = 0 : CapI_bw(29) = 1 : CapI_bw(30) = 3
                                CapI_bw(31) = 5 : CapI_bw(32) = 6 : CapI_bw(33) = 8

                                CapJ_bw(1) = 0 : CapJ_bw(2) = 1 : CapJ_bw(3) = 0
                                CapJ_bw(4) = 1 : CapJ_bw(5) = 5 : CapJ_bw(6) = 10
                                CapJ_bw(7) = 12 : CapJ_bw(8) = 0 : CapJ_bw(9) = 1
                                CapJ_bw(10) = 2 : CapJ_bw(11) = 4 : CapJ_bw(12) = 10
                                CapJ_bw(13) = 0 : CapJ_bw(14) = 1 : CapJ_bw(15) = 2
                                CapJ_bw(16) = 0 : CapJ_bw(17) = 1 : CapJ_bw(18) = 5
                                CapJ_bw(19) = 0 : CapJ_bw(20) = 4 : CapJ_bw(21) = 2
                                CapJ_bw(22) = 4 : CapJ_bw(23) = 6 : CapJ_bw(24) = 10
                                CapJ_bw(25) = 14 : CapJ_bw(26) = 16 : CapJ_bw(27) = 0
                                CapJ_bw(28) = 2 : CapJ_bw(29) = 1 : CapJ_bw(30) = 1
                                CapJ_bw(31) = 1 : CapJ_bw(32) = 1 : CapJ_bw(33) = 1

                                ' 0.323254573644920 * 10 ^ -4 = 3.2325457364492E-05. Rows 5, 11,
                                ' 21 and 27 to 32 of this table are written as plain decimals with
                                ' no power factor.
                                SmallN_bw(1) = 0.323254573644920 * 10 ^ -4
                                SmallN_bw(2) = -0.127575556587181 * 10 ^ -3
                                SmallN_bw(3) = -0.475851877356068 * 10 ^ -3
                                SmallN_bw(4) = 0.156183014181602 * 10 ^ -2
                                SmallN_bw(5) = 0.105724860113781
                                SmallN_bw(6) = -0.858514221132534 * 10 ^ 2
                                SmallN_bw(7) = 0.724140095480911 * 10 ^ 3
                                SmallN_bw(8) = 0.296475810273257 * 10 ^ -2
                                SmallN_bw(9) = -0.592721983365988 * 10 ^ -2
                                SmallN_bw(10) = -0.126305422818666 * 10 ^ -1
                                SmallN_bw(11) = -0.115716196364853
                                SmallN_bw(12) = 0.849000969739595 * 10 ^ 2
                                SmallN_bw(13) = -0.108602260086615 * 10 ^ -1
                                SmallN_bw(14) = 0.154304475328851 * 10 ^ -1
                                SmallN_bw(15) = 0.750455441524466 * 10 ^ -1
                                SmallN_bw(16) = 0.252520973612982 * 10 ^ -1
                                SmallN_bw(17) = -0.602507901232996 * 10 ^ -1
                                SmallN_bw(18) = -0.307622221350501 * 10 ^ 1
                                SmallN_bw(19) = -0.574011959864879 * 10 ^ -1
                                SmallN_bw(20) = 0.503471360939849 * 10 ^ 1
                                SmallN_bw(21) = -0.925081888584834
                                SmallN_bw(22) = 0.391733882917546 * 10 ^ 1
                                SmallN_bw(23) = -0.773146007130190 * 10 ^ 2
                                SmallN_bw(24) = 0.949308762098587 * 10 ^ 4
                                ' -0.1410437196794090 * 10 ^ 7 = -1410437.19679409. This row and
                                ' row 26, at about 8.49E+06, hold the two largest magnitudes in
                                ' the table.
                                SmallN_bw(25) = -0.1410437196794090 * 10 ^ 7
                                SmallN_bw(26) = 0.849166230819026 * 10 ^ 7
                                SmallN_bw(27) = 0.861095729446704
                                SmallN_bw(28) = 0.32334644281172
                                SmallN_bw(29) = 0.873281936020439
                                SmallN_bw(30) = -0.436653048526683
                                SmallN_bw(31) = 0.286596714529479
                                SmallN_bw(32) = -0.131778331276228
                                SmallN_bw(33) = 0.676682064330275 * 10 ^ -2
                        End Select


                    ' Property code 6 in region 3 has a 33-row table for SubRegion 4 and a 28-row
                    ' table for SubRegion 5. Any other SubRegion leaves the previous table loaded.
                    Case 6
                        Select Case SubRegion
                            ' Thirty-three rows. CapJ_bw reaches 36 here, and its largest values
                            ' fall in the negative CapI_bw groups; for example, the -12 group uses
                            ' 28 and 32.
                            Case 4
                                NumBackwardEqConstantValues = 33

                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)

                                ' The group sizes for -12, -10, -8, -6, -5, -4, -2, -1, 0, 1, 2,
                                ' 3, 8 and 10 are 2, 4, 4, 3, 3, 3, 2, 2, 3, 1, 2, 1, 2 and 1.
                                ' Their sum is 33.
                                CapI_bw(1) = -12 : CapI_bw(2) = -12 : CapI_bw(3) = -10
                                CapI_bw(4) = -10 : CapI_bw(5) = -10 : CapI_bw(6) = -10
                                CapI_bw(7) = -8 : CapI_bw(8) = -8 : CapI_bw(9) = -8
                                CapI_bw(10) = -8 : CapI_bw(11) = -6 : CapI_bw(12) = -6
                                CapI_bw(13) = -6 : CapI_bw(14) = -5 : CapI_bw(15) = -5
                                CapI_bw(16) = -5 : CapI_bw(17) = -4 : CapI_bw(18) = -4
                                CapI_bw(19) = -4 : CapI_bw(20) = -2 : CapI_bw(21) = -2
                                CapI_bw(22) = -1 : CapI_bw(23) = -1 : CapI_bw(24) = 0
                                CapI_bw(25) = 0 : CapI_bw(26) = 0 : CapI_bw(27) = 1
                                CapI_bw(28) = 2 : CapI_bw(29) = 2 : CapI_bw(30) = 3
                                CapI_bw(31) = 8 : CapI_bw(32) = 8 : CapI_bw(33) = 10


                                CapJ_bw(1) = 28 : CapJ_bw(2) = 32 : CapJ_bw(3) = 4
                                CapJ_bw(4) = 10 : CapJ_bw(5) = 12 : CapJ_bw(6) = 14
                                CapJ_bw(7) = 5 : CapJ_bw(8) = 7 : CapJ_bw(9) = 8
                                CapJ_bw(10) = 28 : CapJ_bw(11) = 2 : CapJ_bw(12) = 6
                                CapJ_bw(13) = 32 : CapJ_bw(14) = 0 : CapJ_bw(15) = 14
                                CapJ_bw(16) = 32 : CapJ_bw(17) = 6 : CapJ_bw(18) = 10
                                CapJ_bw(19) = 36 : CapJ_bw(20) = 1 : CapJ_bw(21) = 4
                                CapJ_bw(22) = 1 : CapJ_bw(23) = 6 : CapJ_bw(24) = 0
                                CapJ_bw(25) = 1 : CapJ_bw(26) = 4 : CapJ_bw(27) = 0
                                CapJ_bw(28) = 0 : CapJ_bw(29) = 3 : CapJ_bw(30) = 2
                                CapJ_bw(31) = 0 : CapJ_bw(32) = 1 : CapJ_bw(33) = 2


                                ' 0.150042008263875 * 10 ^ 10 = 1500420082.63875. Magnitudes in
                                ' this table go up to row 19, 0.664768904779177 * 10^16, about
                                ' 6.65E+15, and down to row 14, about -5.72E-05.
                                SmallN_bw(1) = 0.150042008263875 * 10 ^ 10
                                SmallN_bw(2) = -0.159397258480424 * 10 ^ 12
                                SmallN_bw(3) = 0.502181140217975 * 10 ^ -3
                                SmallN_bw(4) = -0.672057767855466 * 10 ^ 2
                                SmallN_bw(5) = 0.145058545404456 * 10 ^ 4
                                SmallN_bw(6) = -0.823889534888890 * 10 ^ 4
                                SmallN_bw(7) = -0.154852214233853
                                SmallN_bw(8) = 0.112305046746695 * 10 ^ 2
                                SmallN_bw(9) = -0.297000213482822 * 10 ^ 2
                                SmallN_bw(10) = 0.438565132635495 * 10 ^ 11
                                SmallN_bw(11) = 0.137837838635464 * 10 ^ -2
                                SmallN_bw(12) = -0.297478527157462 * 10 ^ 1
                                SmallN_bw(13) = 0.971777947349413 * 10 ^ 13
                                SmallN_bw(14) = -0.571527767052398 * 10 ^ -4
                                SmallN_bw(15) = 0.288307949778420 * 10 ^ 5
                                SmallN_bw(16) = -0.744428289262703 * 10 ^ 14
                                SmallN_bw(17) = 0.128017324848921 * 10 ^ 2
                                SmallN_bw(18) = -0.368275545889071 * 10 ^ 3
                                SmallN_bw(19) = 0.664768904779177 * 10 ^ 16
                                SmallN_bw(20) = 0.449359251958880 * 10 ^ -1
                                SmallN_bw(21) = -0.422897836099655 * 10 ^ 1
                                SmallN_bw(22) = -0.240614376434179 * 10 ^ 0
                                SmallN_bw(23) = -0.474341365254924 * 10 ^ 1
                                SmallN_bw(24) = 0.72409399912611 * 10 ^ 0
                                SmallN_bw(25) = 0.923874349695897 * 10 ^ 0
                                SmallN_bw(26) = 0.399043655281015 * 10 ^ 1
                                SmallN_bw(27) = 0.384066651868009 * 10 ^ -1
                                SmallN_bw(28) = -0.359344365571848 * 10 ^ -2
                                ' Multiplying by 1 leaves the mantissa unchanged, so the stored
                                ' value is -0.735196448821653. That is the same result the 10 ^ 0
                                ' form gives on other rows.
                                SmallN_bw(29) = -0.735196448821653 * 1
                                SmallN_bw(30) = 0.188367048396131 * 10 ^ 0
                                SmallN_bw(31) = 0.141064266818704 * 10 ^ -3
                                SmallN_bw(32) = -0.257418501496337 * 10 ^ -2
                                SmallN_bw(33) = 0.123220024851555 * 10 ^ -2

                            ' Twenty-eight rows with CapI_bw from -12 to 14, the highest CapI_bw
                            ' in any table here. From row 19 on, every row has its own CapI_bw
                            ' value: -2, 0, 2, 3, 4, 5, 6, 8, 12, 14.
                            Case 5
                                NumBackwardEqConstantValues = 28
                                ReDim CapI_bw(NumBackwardEqConstantValues)
                                ReDim CapJ_bw(NumBackwardEqConstantValues)
                                ReDim SmallN_bw(NumBackwardEqConstantValues)

                                ' The group sizes for -12, -8, -6, -5, -4, -3 and -2 are 4, 3, 3,
                                ' 5, 1, 2 and 1. Nine single rows follow, giving 28 in total.
                                CapI_bw(1) = -12 : CapI_bw(2) = -12 : CapI_bw(3) = -12
                                CapI_bw(4) = -12 : CapI_bw(5) = -8 : CapI_bw(6) = -8
                                CapI_bw(7) = -8 : CapI_bw(8) = -6 : CapI_bw(9) = -6
                                CapI_bw(10) = -6 : CapI_bw(11) = -5 : CapI_bw(12) = -5
                                CapI_bw(13) = -5 : CapI_bw(14) = -5 : CapI_bw(15) = -5
                                CapI_bw(16) = -4 : CapI_bw(17) = -3 : CapI_bw(18) = -3
                                CapI_bw(19) = -2 : CapI_bw(20) = 0 : CapI_bw(21) = 2
                                CapI_bw(22) = 3 : CapI_bw(23) = 4 : CapI_bw(24) = 5
                                CapI_bw(25) = 6 : CapI_bw(26) = 8 : CapI_bw(27) = 12
                                CapI_bw(28) = 14

                                CapJ_bw(1) = 1 : CapJ_bw(2) = 3 : CapJ_bw(3) = 4
                                CapJ_bw(4) = 7 : CapJ_bw(5) = 0 : CapJ_bw(6) = 1
                                CapJ_bw(7) = 3 : CapJ_bw(8) = 0 : CapJ_bw(9) = 2
                                CapJ_bw(10) = 4 : CapJ_bw(11) = 0 : CapJ_bw(12) = 1
                                CapJ_bw(13) = 2 : CapJ_bw(14) = 4 : CapJ_bw(15) = 6
                                CapJ_bw(16) = 12 : CapJ_bw(17) = 1 : CapJ_bw(18) = 6
                                CapJ_bw(19) = 2 : CapJ_bw(20) = 0 : CapJ_bw(21) = 1
                                CapJ_bw(22) = 1 : CapJ_bw(23) = 0 : CapJ_bw(24) = 24
                                CapJ_bw(25) = 0 : CapJ_bw(26) = 3 : CapJ_bw(27) = 1
                                CapJ_bw(28) = 2

                                ' Most values in this table are plain decimals. .5271117016016600
                                ' is a valid VB literal without a leading zero and equals
                                ' 0.52711170160166.
                                SmallN_bw(1) = .5271117016016600
                                SmallN_bw(2) = -40.1317830052742
                                SmallN_bw(3) = 153.020073134484
                                SmallN_bw(4) = -2247.99398218827
                                SmallN_bw(5) = -0.193993484669048
                                SmallN_bw(6) = -1.40467557893768
                                SmallN_bw(7) = 42.6799878114024
                                SmallN_bw(8) = 0.752810643416743
                                SmallN_bw(9) = 22.6657238616417
                                SmallN_bw(10) = -622.873556909932
                                SmallN_bw(11) = -0.660823667935396
                                SmallN_bw(12) = 0.841267087271658
                                SmallN_bw(13) = -25.3717501764397
                                SmallN_bw(14) = 485.708963532948
                                SmallN_bw(15) = 880.531517490555
                                ' .26501559279462600000 * 10 ^ 7 = 2650155.92794626, which is the
                                ' largest positive coefficient in this table.
                                SmallN_bw(16) = .26501559279462600000 * 10 ^ 7
                                SmallN_bw(17) = -0.359287150025783
                                SmallN_bw(18) = -656.991567673753
                                SmallN_bw(19) = 2.41768149185367
                                SmallN_bw(20) = 0.856873461222588
                                SmallN_bw(21) = 0.655143675313458
                                SmallN_bw(22) = -0.213535213206406
                                SmallN_bw(23) = 0.00562974957606348
                                ' The negated literal times 10 ^ 15 gives -316955725450471, about
                                ' -3.17E+14. That is the largest magnitude in this table, and its
                                ' row has CapJ_bw 24.
                                SmallN_bw(24) = -.31695572545047100000 * 10 ^ 15
                                ' -.69999700015245700000 * 10 ^ -3 = -0.000699997000152457. The
                                ' trailing zeros in the literal do not change the value.
                                SmallN_bw(25) = -.69999700015245700000 * 10 ^ -3
                                SmallN_bw(26) = 0.0119845803210767
                                SmallN_bw(27) = .19384812202209500000 * 10 ^ -4
                                SmallN_bw(28) = -.21509574918230900000 * 10 ^ -4

                        End Select
                End Select
        End Select

    End Sub
#End Region

End Module
