Partial Module CPWCOMP

    Sub EOS()  ' Subroutine EOS
        ' The volume roots are passed to LEEKESLER through the global array VR1
        If ITRAP = 1 Then On Error GoTo ErrTrap

        If JSAT = 2 Then GoTo SatBranch
        If JPH = 2 Then GoTo GasBranch

        'Liquid branch
        P1SATCALC(P1SAT)
        P1SR = P1SAT / PC
        ' Below the region-one saturation pressure, volume one is taken at saturation and the
        ' others from pseudo-pressure lookups.
        If PR < P1SR Then GoTo LowPressLiquid

        INDIC = 0
        If JPL2 > 0 Then INDIC = 1            'Flag for the 3 root (water) files
        If INDIC = 1 Then GoTo Liquid3Root

        ESTABLE()                             'Call subroutine to establish temp. position and weighting factor
        ' Tables are 1-based and ESREAD uses IZERO - 1, so a zero position is moved to the first
        ' row.
        If IZERO = 0 Then IZERO = 1
        If JZERO = 0 Then JZERO = 1
        If JZERO > JNP - 3 Then JZERO = JNP - 3   'Check to make sure JZERO is not too big for interpolation

        ESREAD("CP14.DTR")
        ESINTERP(V1L)
        ESREAD("CP15.DTR")
        ESINTERP(V2L)

        ' Liquid tables give reduced volume and gas tables give Z, so liquids use Z = V * PR / TR
        ' and gases the reverse.
        Z1L = V1L * PR / TR
        Z2L = V2L * PR / TR
        VR1(1) = V1L
        VR1(2) = V2L
        LEEKESLER()
        ESNONPROPS()
        Exit Sub

Liquid3Root:
        ESTABLE()
        If JZERO > JNP - 3 Then JZERO = JNP - 3

        ESREAD("CP14.DTR")
        ESINTERP(V1L)
        ESREAD("CP15.DTR")
        ESINTERP(V2L)
        ESREAD("CP16.DTR")
        ESINTERP(V3L)

        VR1(1) = V1L
        VR1(2) = V2L
        VR1(3) = V3L
        LEEKESLER()
        WATER()
        ESPOLPROPS()
        Exit Sub

LowPressLiquid:
        INDIC = 0
        If JPL2 > 0 Then INDIC = 1
        If INDIC = 1 Then GoTo LowPressLiquid3Root
        P2SATCALC(P2SAT)
        P2SR = P2SAT / PC
        PSR = PSat / PC                       'Reduced sat press
        VLSATCALC(1, V1LSAT)
        V1L = V1LSAT
        Z1L = V1L * PR / TR

        ' P1SATCALC and P2SATCALC overwrite the global LPR, so ln(PR) is taken only after all
        ' saturation pressures are computed.
        LP1SR = Math.Log(P1SR)
        LP2SR = Math.Log(P2SR)
        LPSR = Math.Log(PSR)
        LPR = Math.Log(PR)

        ' compute pseudo pressure for second liquid region
        If OM <> 0 Then
            ' This is the log-linear pseudo pressure PR' = P1SR * (PR / P1SR)^(OMR / OM). Example:
            ' P1SR = 0.1, PR = 0.05, OMR/OM = 0.5 gives PR' of about 0.0707. OM = 0 would divide
            ' by zero, so the region-two saturation value is used instead.
            DUM = LP1SR + (LPR - LP1SR) * OMR / OM
        Else
            DUM = LP2SR
        End If
        ' PR is a shared global read by ESTABLE and ESINTERP, so it is replaced here only for the
        ' table lookup and must be reset before LEEKESLER. Z1L above already used the true PR.
        PR = Math.Exp(DUM)
        ESTABLE()

        ESREAD("CP15.DTR")
        ESINTERP(V2L)
        PR = P / PC                           'Reset PR to right value

        VR1(1) = V1L
        VR1(2) = V2L
        LEEKESLER()
        ESNONPROPS()
        Exit Sub

LowPressLiquid3Root:
        P2SATCALC(P2SAT)
        P2SR = P2SAT / PC
        P3SATCALC(P3SAT)                      'Reduced sat press on the water line
        P3SR = P3SAT / PCW
        PSR = PSat / PC
        VLSATCALC(1, V1LSAT)
        V1L = V1LSAT
        Z1L = V1L * PR / TR

        LPR = Math.Log(PR)
        LPSR = Math.Log(PSR)
        LP1SR = Math.Log(P1SR)
        LP2SR = Math.Log(P2SR)
        LP3SR = Math.Log(P3SR)

        ' compute pseudo pressure for second liquid region
        If OM <> 0 Then
            DUM = LP1SR + (LPR - LP1SR) * OMR / OM
        Else
            DUM = LP2SR
        End If
        PR = Math.Exp(DUM)
        ESTABLE()

        ESREAD("CP15.DTR")
        ESINTERP(V2L)

        ' compute pseudo pressure for water region
        If OM <> 0 Then
            DUM = LP1SR + (LPR - LP1SR) * OMW / OM
        Else
            DUM = LP3SR
        End If
        PR = Math.Exp(DUM)
        ESTABLE()

        ESREAD("CP16.DTR")
        ESINTERP(V3L)
        PR = P / PC    ' reset pr to right value

        VR1(1) = V1L
        VR1(2) = V2L
        VR1(3) = V3L
        LEEKESLER()
        WATER()
        ESPOLPROPS()
        Exit Sub

GasBranch:
        ' TR at or above 1 skips the saturation test.
        If TR >= 1 Then GoTo GasTables        'Check to see if temperature is above critical
        P2SATCALC(P2SAT)                      'Call low pressure critical sat press subroutine
        P2SR = P2SAT / PC
        ' Below critical, a vapour above the region-two saturation pressure goes to HIG2. There
        ' region two takes its saturation volume and region one a pseudo pressure.
        If PR > P2SR Then GoTo HIG2

GasTables:
        INDIC = 0
        If JPL2 > 0 Then INDIC = 1
        If INDIC = 1 Then GoTo Gas3Root

        ESTABLE()
        If JZERO > JNP - 3 Then JZERO = JNP - 3   'Check to make sure JZERO is not too big for interpolation
        If IZERO > JNT - 3 Then IZERO = JNT - 3   'Check to make sure IZERO is not too big for interpolation

        ESREAD("CP11.DTR")
        ESINTERP(Z1V)
        ESREAD("CP12.DTR")
        ESINTERP(Z2V)

        V1V = Z1V * TR / PR
        V2V = Z2V * TR / PR
        VR1(1) = V1V
        VR1(2) = V2V
        LEEKESLER()
        ESNONPROPS()
        Exit Sub

Gas3Root:
        'Read files for 3 root condition
        ESTABLE()
        If IZERO > JNT - 3 Then IZERO = JNT - 3
        If JZERO > JNP - 3 Then JZERO = JNP - 3

        ESREAD("CP11.DTR")
        ESINTERP(Z1V)
        ESREAD("CP12.DTR")
        ESINTERP(Z2V)
        ESREAD("CP13.DTR")
        ESINTERP(Z3V)

        V1V = Z1V * TR / PR
        V2V = Z2V * TR / PR
        V3V = Z3V * TR / PR
        VR1(1) = V1V
        VR1(2) = V2V
        VR1(3) = V3V
        LEEKESLER()
        WATER()
        ESPOLPROPS()
        Exit Sub

HIG2:
        INDIC = 0
        If JPL2 > 0 Then INDIC = 1
        If INDIC = 1 Then GoTo WroteL2
        'Ok get vapor at LP2
        P1SATCALC(P1SAT)                      'Get denominator for reduced pressure in region one
        P1SR = P1SAT / PC                     'Compute reduced vapor pressure one
        PSR = PSat / PC                       'Compute reduced sat press
        ZVSATCALC(2, Z2VSAT)                  'Compute vapor volume
        Z2V = Z2VSAT
        ' V2V is converted with the true PR before PR is replaced for the region-one lookup. V1V
        ' is converted only after the reset below.
        V2V = Z2V * TR / PR

        LPR = Math.Log(PR)
        LPSR = Math.Log(PSR)
        LP1SR = Math.Log(P1SR)
        LP2SR = Math.Log(P2SR)

        'Compute psuedo press for vapor at low press
        If OM <> OMR Then
            ' Equivalent to PR' = P2SR * (PR / P2SR)^(OMR / (OMR - OM)). OM = OMR would divide by
            ' zero and falls back to the region-one saturation value.
            DUM = LP2SR + (LPR - LP2SR) * OMR / (OMR - OM)
        Else
            DUM = LP1SR
        End If
        PR = Math.Exp(DUM)
        ESTABLE()

        ESREAD("CP11.DTR")
        ESINTERP(Z1V)
        PR = P / PC                        'Reset PR to right value
        V1V = Z1V * TR / PR

        VR1(1) = V1V
        VR1(2) = V2V
        LEEKESLER()
        ESNONPROPS()
        Exit Sub

WroteL2:
        P1SATCALC(P1SAT)               'Reduced sat press low temp
        P1SR = P1SAT / PC
        P3SATCALC(P3SAT)               'Reduced sat press on the water line
        P3SR = P3SAT / PCW
        PSR = PSat / PC               'Reduced sat press at this temperature
        ZVSATCALC(2, Z2VSAT)
        Z2V = Z2VSAT
        V2V = Z2V * TR / PR

        LPR = Math.Log(PR)
        LPSR = Math.Log(PSR)
        LP1SR = Math.Log(P1SR)
        LP2SR = Math.Log(P2SR)
        LP3SR = Math.Log(P3SR)

        ' compute pseudo pressure for first gas region
        If OM <> OMR Then
            DUM = LP2SR + (LPR - LP2SR) * OMR / (OMR - OM)
        Else
            DUM = LP1SR
        End If
        PR = Math.Exp(DUM)
        ESTABLE()

        ESREAD("CP11.DTR")
        ESINTERP(Z1V)

        ' compute pseudo pressure for vapor at high press
        If OM <> OMR Then
            DUM = LP2SR + (LPR - LP2SR) * (OMW - OMR) / (OM - OMR)
        Else
            DUM = LP3SR
        End If
        PR = Math.Exp(DUM)
        ESTABLE()

        ESREAD("CP13.DTR")
        ESINTERP(Z3V)
        PR = P / PC    ' reset pr to right value

        V1V = Z1V * TR / PR
        V3V = Z3V * TR / PR
        VR1(1) = V1V
        VR1(2) = V2V
        VR1(3) = V3V
        LEEKESLER()
        WATER()
        Call ESPOLPROPS()
        Exit Sub

SatBranch:
        If JPH = 2 Then GoTo SatGas
        'Saturated liquid
        INDIC = 0
        If JPL2 > 0 Then INDIC = 1
        If INDIC = 1 Then GoTo SatLiquid3Root
        VLSATCALC(1, V1LSAT)
        VLSATCALC(2, V2LSAT)
        V1L = V1LSAT
        V2L = V2LSAT
        Z1L = V1L * PR / TR
        Z2L = V2L * PR / TR
        VR1(1) = V1L
        VR1(2) = V2L
        LEEKESLER()
        ESNONPROPS()
        Exit Sub

SatLiquid3Root:
        VLSATCALC(1, V1LSAT)
        VLSATCALC(2, V2LSAT)
        VLSATCALC(3, V3LSAT)
        V1L = V1LSAT
        V2L = V2LSAT
        V3L = V3LSAT
        Z1L = V1L * PR / TR
        Z2L = V2L * PR / TR
        Z3L = V3L * PR / TR
        VR1(1) = V1L
        VR1(2) = V2L
        VR1(3) = V3L
        LEEKESLER()
        WATER()
        ESPOLPROPS()
        Exit Sub

SatGas:    'Saturated vapor
        INDIC = 0
        If JPL2 > 0 Then INDIC = 1
        If INDIC <> 0 Then GoTo SatGas3Root
        ZVSATCALC(1, Z1VSAT)                  ' evaluate volumes at sat. conditions
        ZVSATCALC(2, Z2VSAT)
        Z1V = Z1VSAT
        Z2V = Z2VSAT
        V1V = Z1V * TR / PR
        V2V = Z2V * TR / PR
        VR1(1) = V1V
        VR1(2) = V2V
        LEEKESLER()
        ESNONPROPS()
        Exit Sub

SatGas3Root:
        ZVSATCALC(1, Z1VSAT)
        ZVSATCALC(2, Z2VSAT)
        ZVSATCALC(3, Z3VSAT)
        Z1V = Z1VSAT
        Z2V = Z2VSAT
        Z3V = Z3VSAT
        V1V = Z1V * TR / PR
        V2V = Z2V * TR / PR
        V3V = Z3V * TR / PR
        VR1(1) = V1V
        VR1(2) = V2V
        VR1(3) = V3V
        LEEKESLER()
        WATER()
        ESPOLPROPS()
        Exit Sub

ErrTrap:
        ' x = 3 leaves the routine, 4 re-runs the failing statement and 5 skips it. Any other
        ' value also leaves.
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select

        Exit Sub
    End Sub

    Friend Sub ESINTERP(ByRef A As Single)           ' Subroutine ESINTERP
        ' Calculate the four interpolation polynomial coefficients for temperature.
        ' Then the four coefficients for reduced pressure, and interpolate in array ARR
        If ITRAP = 1 Then On Error GoTo ErrTrap

        ' IZERO is a Single and CShort rounds it, so it must already hold a whole index with IZERO
        ' + 3 inside TTAB.
        I1 = CShort(IZERO)
        I2 = I1 + 1
        I3 = I2 + 1
        I4 = I3 + 1

        D12 = TTAB(I1) - TTAB(I2)
        D13 = TTAB(I1) - TTAB(I3)
        D14 = TTAB(I1) - TTAB(I4)
        D23 = TTAB(I2) - TTAB(I3)
        D24 = TTAB(I2) - TTAB(I4)
        D34 = TTAB(I3) - TTAB(I4)
        ' D1 to D4 are the Lagrange denominators: each node's differences from the other three,
        ' multiplied with sign. Two equal table values make one of them zero.
        D1 = D12 * D13 * D14
        D2 = -D12 * D23 * D24
        D3 = D13 * D23 * D34
        D4 = -D14 * D24 * D34

        N01 = TR - TTAB(I1)
        N02 = TR - TTAB(I2)
        N03 = TR - TTAB(I3)
        N04 = TR - TTAB(I4)
        N1 = N02 * N03 * N04
        n2 = N01 * N03 * N04
        n3 = N01 * N02 * N04
        N4 = N01 * N02 * N03
        ' The four weights sum to one. When TR equals a table value, that node gets weight 1 and
        ' the others 0.
        FT(1) = N1 / D1
        FT(2) = n2 / D2
        FT(3) = n3 / D3
        FT(4) = N4 / D4

        Dim J1 As Object = JZERO
        J2 = J1 + 1
        Dim J3 As Object = J2 + 1
        Dim J4 As Object = J3 + 1
        D12 = PTAB(J1) - PTAB(J2)
        D13 = PTAB(J1) - PTAB(J3)
        D14 = PTAB(J1) - PTAB(J4)
        D23 = PTAB(J2) - PTAB(J3)
        D24 = PTAB(J2) - PTAB(J4)
        D34 = PTAB(J3) - PTAB(J4)
        D1 = D12 * D13 * D14
        D2 = -D12 * D23 * D24
        D3 = D13 * D23 * D34
        D4 = -D14 * D24 * D34

        N01 = PR - PTAB(J1)
        N02 = PR - PTAB(J2)
        N03 = PR - PTAB(J3)
        N04 = PR - PTAB(J4)
        N1 = N02 * N03 * N04
        n2 = N01 * N03 * N04
        n3 = N01 * N02 * N04
        N4 = N01 * N02 * N03
        FPS(1) = N1 / D1
        FPS(2) = n2 / D2
        FPS(3) = n3 / D3
        FPS(4) = N4 / D4
        A = 0.0
        For I = 1 To 4
            For J = 1 To 4
                A = A + FT(I) * FPS(J) * ARR(I, J)
            Next
        Next

        Exit Sub
ErrTrap:
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select

        Exit Sub

    End Sub

    Friend Sub ESREAD(ByVal file As String)          ' Subroutine ESREAD
        ' Copy the 4 x 4 block of table values around (IZERO, JZERO) into array ARR
        ' parameters i, j and ii are used in attaining a loc index in the file data
        If ITRAP = 1 Then On Error GoTo ErrTrap

        Dim theData As List(Of Object) = ChempakFileData(file)

        ' The file is stored row by row, with JNP pressure points per temperature row, so each
        ' next row starts JNP entries on. Example: JNP = 10, IZERO = 3, JZERO = 4 gives rows
        ' starting at 24, 34, 44 and 54.
        ILoc(1) = JNP * (IZERO - 1.0F) + JZERO
        ILoc(2) = ILoc(1) + JNP
        ILoc(3) = ILoc(2) + JNP
        ILoc(4) = ILoc(3) + JNP

        For I = 1 To 4
            For J = 1 To 4
                II = ILoc(I) + J - 1
                ARR(I, J) = theData(II)
            Next
        Next

        Exit Sub
ErrTrap:
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select

        Exit Sub

    End Sub

    Friend Sub LCPCALC()      ' Subroutine LCPCALC
        If ITRAP = 1 Then On Error GoTo ErrTrap

        ' With ILCRIT = 1, LCP keeps its previous value.
        If ILCRIT = 1 Then Exit Sub

        LCP = LCPS(IG1) * G1 + LCPS(IG2) * G2 + LCPS(IG3) * G3 + LCPS(IG4) * G4
        ' Example: T/TC = 0.8 scales the tabulated value by 5. T = TC divides by zero.
        LCP = LCP / (1 - T / TC)

        Exit Sub

ErrTrap:
        Select Case x
            Case 3           'terminate program
                Exit Sub
            Case 4           'go to line of error
                Resume
            Case 5
                Resume Next
        End Select
        Exit Sub
    End Sub

    Friend Sub LKCALC()       ' Subroutine LKCALC
        If ITRAP = 1 Then On Error GoTo ErrTrap

        LK = LKS(IG1) * G1 + LKS(IG2) * G2 + LKS(IG3) * G3 + LKS(IG4) * G4    ' compute low press thermal conductivity first (lambda star)
        PRSAT = PSat / PC                        ' compute reduced sat press
        TR = T / TC                              ' compute reduced temp
        PR = P / PC                              ' compute reduced press
        ' This routine also rewrites the global TR and PR. The factor is 0.98 at PR = 0; at PR =
        ' 1, TR = 1 it is about 0.988 + 0.020 = 1.008.
        Dum1 = 0.98 + 0.0079 * PR * TR ^ 1.4     ' function of temp and press
        Dum2 = 0.63 * TR ^ 1.2 * (PR / (30.0F + PR))
        LK = LK * (Dum1 + Dum2)

        Exit Sub

ErrTrap:
        Select Case x
            Case 3           'terminate program
                Exit Sub
            Case 4           'go to line of error
                Resume
            Case 5
                Resume Next
        End Select
    End Sub

    Friend Sub LMUCALC()       ' Subroutine LMUCALC
        If ITRAP = 1 Then On Error GoTo ErrTrap

        DUM = 1 + (T - TLO) / DTREF         'interpolate for low press reference viscosity
        ' Int floors. I1 is held to 1..10 so I2 stays within the 11 LMUS points, and outside the
        ' grid the end interval is extrapolated.
        I1 = Int(DUM)

        If I1 < 1 Then I1 = 1
        If I1 > 10 Then I1 = 10

        I2 = I1 + 1
        T1 = TLO + (I1 - 1) * DTREF
        T2 = T1 + DTREF
        ' ln(mu) is linear in 1/T between the two grid points, so exp(A + B / T) passes through
        ' both. Example: TLO = 200, DTREF = 20, T = 245 gives I1 = 3 on the interval 240..260.
        B = (Math.Log(LMUS(I1) / LMUS(I2))) / (1 / T1 - 1 / T2)
        A = Math.Log(LMUS(I1)) - B / T1
        LMU = Math.Exp(A + B / T) 'now compute lambda star

        If ILCRIT = 1 Then Exit Sub

        ' this test is to see if you need to correct for pressure.
        If Math.Abs(P - PSat) < 0.1 * PC Then Exit Sub
        TR = T / TC
        ' An exact 1.0 is moved to 0.99 for liquid or 1.01 for vapour, and that value stays in the
        ' global TR after return.
        If TR = 1.0 And JPH = 1 Then TR = 0.99
        If TR = 1.0 And JPH = 2 Then TR = 1.01

        LMA = LMAS(1) + LMAS(2) / (LMAS(3) * TR ^ LMAS(4) + LMAS(5))
        LMB = LMBS(1) / (LMBS(2) - TR ^ LMBS(3)) ^ LMBS(4) + LMBS(5)
        LMC = 0
        For I = 1 To 8
            LMC = LMC + LMCS(I) * TR ^ (I - 1)
        Next I
        F = (P - PSat) / PC
        Dum1 = 1 + LMB * (F / 2.118) ^ LMA
        Dum2 = 1 + OM * LMC * F
        LMU = LMU * Dum1 / Dum2                 'now calculates lambda where pressure and temp affect visc thru LMA,LMB,and LMC

        Exit Sub

ErrTrap:
        Select Case x
            Case 3           'terminate program
                Exit Sub
            Case 4           'go to line of error
                Resume
            Case 5
                Resume Next
        End Select

    End Sub

    Friend Sub LRHCALC()       ' Subroutine LRHCALC
        If ITRAP = 1 Then On Error GoTo ErrTrap

        ' IG1 to IG4 and G1 to G4 must be set before this and the other weighted sums. TSATCALC
        ' sets only IG2.
        LRH = LRHS(IG1) * G1 + LRHS(IG2) * G2 + LRHS(IG3) * G3 + LRHS(IG4) * G4

        Exit Sub

ErrTrap:
        Select Case x
            Case 3           'terminate program
                Exit Sub
            Case 4           'go to line of error
                Resume
            Case 5
                Resume Next
        End Select

        Exit Sub
    End Sub

    Friend Sub P1SATCALC(ByRef P1SAT As Single)    ' Subroutine P1SATCALC
        If ITRAP = 1 Then On Error GoTo ErrTrap

        ' ln(P1SAT / PC) = A0 + A1/TR + A2 ln TR + A3 TR^6, so TR must be positive. The global LPR
        ' is overwritten.
        LPR = LKA0 + LKA1 / TR + LKA2 * Math.Log(TR) + LKA3 * TR ^ 6
        P1SAT = PC * Math.Exp(LPR)

        Exit Sub

ErrTrap:
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select

        Exit Sub

    End Sub

    Friend Sub P2SATCALC(ByRef P2SAT As Single)    ' Subroutine P2SATCALC
        If ITRAP = 1 Then On Error GoTo ErrTrap

        LPR = LKC0 + LKC1 / TR + LKC2 * Math.Log(TR) + LKC3 * TR ^ 6
        P2SAT = PC * Math.Exp(LPR)

        Exit Sub

ErrTrap:
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select

        Exit Sub

    End Sub

    Friend Sub P3SATCALC(ByRef P3SAT As Single)    ' Subroutine P3SATCALC
        If ITRAP = 1 Then On Error GoTo ErrTrap
        TW = TR * TQW
        ' TW is in kelvin. D1 is zero at 338.15 K and rises 0.01 per kelvin below it.
        D1 = 0.65 - 0.01 * (TW - 273.15)
        DD = 1.0
        SS = 0
        For I = 1 To 8
            SS = SS + DD * FFW(I)
            DD = DD * D1
        Next
        ' SS is the sum of FFW(I) * D1^(I-1) scaled by (TQW - TW) / (100 TW). At TW = TQW the
        ' pressure equals PCW and P3SR is 1.
        SS = SS * (TQW - TW) / (100.0 * TW)
        P3SAT = PCW * Math.Exp(SS)

        Exit Sub

ErrTrap:
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select

        Exit Sub

    End Sub

    Friend Sub SGCALC()       ' Subroutine SGCALC
        If ITRAP = 1 Then On Error GoTo ErrTrap

        SG = SGS(IG1) * G1 + SGS(IG2) * G2 + SGS(IG3) * G3 + SGS(IG4) * G4

        Exit Sub

ErrTrap:
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select

        Exit Sub

    End Sub

    Friend Sub TSATCALC()          ' Subroutine TSATCALC
        If ITRAP = 1 Then On Error GoTo ErrTrap

        Dim K As Short
        Dim X1 As Object = Math.Log(PR)
        ' PVPS is compared against ln(PR) at the 11 grid temperatures. A pressure outside that
        ' span returns an end temperature and leaves TR unchanged.
        If (X1 <= PVPS(1)) Then
            TSat = TLO
            Exit Sub
        End If

        If (X1 >= PVPS(11)) Then
            TSat = TC
            Exit Sub
        End If

        For K = 1 To 11
            If (X1 >= PVPS(K)) And (X1 < PVPS(K + 1)) Then
                Exit For
            End If
        Next K
        IG2 = K
        ' IG2 is held to 2..9 so that IG2 - 1 and IG2 + 2 stay inside the 11 PVPS entries.
        If IG2 > 9 Then IG2 = 9
        If IG2 < 2 Then IG2 = 2

        L2 = PVPS(IG2)
        L1 = PVPS(IG2 - 1)
        L3 = PVPS(IG2 + 1)
        L4 = PVPS(IG2 + 2)

        ' cubic through the four table points
        L = X1
        Dim X2 As Object = L2 - L
        ' X2, X3, X4 and DD are the coefficients of the cubic in x through L1, L2, L3, L4 at x =
        ' -1, 0, 1, 2, minus the target L. At x = 1 the sum reduces to L3 - L, so the root x is
        ' the fractional table position.
        Dim X3 As Object = -L1 / 3.0F - L2 / 2.0F + L3 - L4 / 6.0F
        Dim X4 As Object = L1 / 2.0F - L2 + L3 / 2.0F
        DD = -L1 / 6.0F + L2 / 2.0F - L3 / 2.0F + L4 / 6.0F

        ' The starting guess is linear between L2 and L3. Ten Newton steps follow with no
        ' convergence test.
        Dim XR As Double = (L - L2) / (L3 - L2)

        For j = 1 To 10          ' do newton-raphson
            F = X2 + X3 * XR + X4 * XR * XR + DD * XR * XR * XR
            Dim DF As Object = X3 + 2 * X4 * XR + 3.0F * DD * XR * XR
            XR = XR - F / DF                           ' update value of x
        Next j

        ' x counts from table point IG2, which sits at TLO + (IG2 - 1) * DTREF. Example: TLO =
        ' 200, DTREF = 10, IG2 = 4, x = 0.5 gives TSat = 235.
        TSat = TLO + DTREF * (XR + IG2 - 1)  ' update tsat
        TR = TSat / TC  ' update reduced temp

        Exit Sub

ErrTrap:
        Select Case x
            Case 3         'terminate program
                Exit Sub
            Case 4         'go to line of error
                Resume
            Case 5
                Resume Next
        End Select

    End Sub
End Module
