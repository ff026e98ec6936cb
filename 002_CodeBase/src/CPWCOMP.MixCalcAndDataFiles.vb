' Builds mixture tables at 11 evenly spaced temperatures from per-component tables using several
' mixing rules, and finds the temperature where a cubic through MXPVPF equals ln(101325/PC). It
' also fills MXSGF from one of two correlations. A second group of routines expands in scaled
' temperature and density and turns the sums into the slot-3 entries of DUS, DSS, DHS, DCVS, DCPS
' and ECS. A loader reads fixed-record binary data files into a cached dictionary. The calculation
' routines work on module-level fields rather than arguments, so scratch names such as T, DUM,
' DTREF, D1, D2, IG1 to IG4 and G1 to G4 hold whatever the last routine wrote. In the second
' group, PTPARAMETERS and RPARAMETERS feed TFUNCTIONS and RFUNCTIONS, whose series RTFUNCTIONS
' combines for the property routines.
Imports System.Math

Partial Module CPWCOMP


    ''' <summary>
    ''' Computes cubic Lagrange weights G1..G4 for grid points IG1..IG4 around T on an 11-point grid
    ''' starting at TLOMIX(i) with spacing DTREF; a caller combines a table as table(IG1)*G1 + ... +
    ''' table(IG4)*G4, as MixCalcYFACTCALC does inline.
    ''' </summary>
    Sub MixCalcTPROPS(ByVal i As Integer)

        ' DUM is T's 1-based fractional grid position: T = TLOMIX(i) + 3.4*DTREF gives DUM = 4.4,
        ' IG2 = 4 and DEL = 0.4, so points 3 to 6 are used.
        DUM = 1.0! + (T - TLOMIX(i)) / DTREF
        IG2 = CType(Int(DUM), Short)
        ' Clamping IG2 to 2..9 keeps IG1 = IG2-1 and IG4 = IG2+2 inside 1..11; past the ends DEL
        ' leaves 0..1 and the cubic extrapolates, e.g. DUM = 10.7 gives IG2 = 9 and DEL = 1.7.
        If (IG2 > 9) Then IG2 = 9
        If (IG2 < 2) Then IG2 = 2
        DEL = DUM - IG2
        IG1 = IG2 - 1
        IG3 = IG2 + 1
        IG4 = IG3 + 1
        DEL2 = DEL * DEL
        DEL3 = DEL2 * DEL
        ' Weights for nodes at DEL = -1, 0, 1, 2; their numerators always add to 6, so the weights
        ' sum to 1. At DEL = 0 only G2 is nonzero; at DEL = 0.5 they are -0.0625, 0.5625, 0.5625,
        ' -0.0625.
        G1 = (-2.0! * DEL + 3.0! * DEL2 - DEL3) / 6.0!
        G2 = (6.0! - 3.0! * DEL - 6.0! * DEL2 + 3.0! * DEL3) / 6.0!
        G3 = (6.0! * DEL + 3.0! * DEL2 - 3.0! * DEL3) / 6.0!
        G4 = (DEL3 - DEL) / 6.0!

    End Sub

    ''' <summary>
    ''' Fills MXLCPF at TLACT + (i-1)*DTACT for i = 1..11 as the sum over IMAX components of
    ''' PER(2,J)*MWMIX(J)*value, divided by MW.
    ''' </summary>
    Sub MixCalcLCPCALC()

        For i As Integer = 1 To 11
            T = DTACT * (i - 1) + TLACT
            Sum = 0.0!
            For J As Integer = 1 To IMAX
                ' Only temperatures strictly outside TMXMIN..TMXMAX use MXLCPRED, so at either
                ' limit MXLCPACT is used; the LK, LRH and LMU routines instead use their ACT
                ' tables only strictly inside the limits.
                If (T < TMXMIN Or T > TMXMAX) Then
                    DUM = MXLCPRED(J, i)
                Else
                    DUM = MXLCPACT(J, i)
                End If
                Sum = Sum + PER(2, J) * DUM * MWMIX(J)
            Next J
            MXLCPF(i) = Sum / MW
        Next i

    End Sub

    ''' <summary>
    ''' Strictly inside TMXMIN..TMXMAX it forms fractions FI from PER(2,J)*MWMIX(J)/MXLRHACT(J,i)
    ''' and sums a pairwise term over every ordered pair; otherwise it applies the MW-weighted
    ''' average of MixCalcLCPCALC to MXLKRED.
    ''' </summary>
    Sub MixCalcLKCALC()

        For i As Integer = 1 To 11
            T = DTACT * (i - 1) + TLACT
            If (T < TMXMAX And T > TMXMIN) Then
                For J As Integer = 1 To IMAX
                    Sum = 0.0!
                    For L As Integer = 1 To IMAX
                        Sum = Sum + PER(2, L) * MWMIX(L) / MXLRHACT(L, i)
                        I2 = L
                    Next L
                    ' FI is normalised so the IMAX fractions sum to 1; the inner sum is the same
                    ' for every J.
                    FI(J) = PER(2, J) * MWMIX(J) / (MXLRHACT(J, i) * Sum)
                    I1 = J
                Next J
                Sum = 0.0!
                For J As Integer = 1 To IMAX
                    For L As Integer = 1 To IMAX
                        ' Each term is FI(J)*FI(L) times the harmonic mean of the two values, so
                        ' one component, or equal values k, give exactly k: two components with FI
                        ' 0.5 add four terms of 0.25*k.
                        Sum = Sum + 2.0! * FI(J) * FI(L) / (1.0! / MXLKACT(J, i) + 1.0! / MXLKACT(L, i))
                        I2 = L
                    Next L
                    I1 = J
                Next J
                MXLKF(i) = Sum
            Else
                Sum = 0.0!
                For J As Integer = 1 To IMAX
                    Sum = Sum + PER(2, J) * MXLKRED(J, i) * MWMIX(J)
                Next J
                MXLKF(i) = Sum / MW
            End If
        Next i

    End Sub

    ''' <summary>
    ''' MXLRHF(i) is MW divided by the PER(2,J)*MWMIX(J)-weighted sum of reciprocals; e.g. MW = 50
    ''' with a sum of 0.05 gives 1000.
    ''' </summary>
    Sub MixCalcLRHCALC()

        For i As Integer = 1 To 11
            T = DTACT * (i - 1) + TLACT
            Sum = 0.0!
            For J As Integer = 1 To IMAX
                If (T < TMXMAX And T > TMXMIN) Then
                    DUM = MXLRHACT(J, i)
                Else
                    DUM = MXLRHRED(J, i)
                End If
                Sum = Sum + PER(2, J) * MWMIX(J) / DUM
            Next J
            MXLRHF(i) = MW / Sum
        Next i

    End Sub

    ''' <summary>
    ''' Interpolates MXLRHF at 0.8*TC on the TLO..THI grid with the same weights as MixCalcTPROPS,
    ''' forms VR = PC*MW/(R0*TC*LRH) and picks the YFACT correlation branch by whether OM exceeds
    ''' OMW. DTREF set here stays set for MixCalcTBCALC, which reads it without assigning it.
    ''' </summary>
    Sub MixCalcYFACTCALC()

        T = 0.8 * TC
        DTREF = (THI - TLO) / 10.0!
        DUM = 1.0! + (T - TLO) / DTREF
        IG2 = CType(Int(DUM), Short)
        If (IG2 > 9) Then IG2 = 9
        If (IG2 < 2) Then IG2 = 2
        DEL = DUM - IG2
        IG1 = IG2 - 1
        IG3 = IG2 + 1
        IG4 = IG3 + 1
        DEL2 = DEL * DEL
        DEL3 = DEL2 * DEL
        G1 = (-2.0! * DEL + 3.0! * DEL2 - DEL3) / 6.0!
        G2 = (6.0! - 3.0! * DEL - 6.0! * DEL2 + 3.0! * DEL3) / 6.0!
        G3 = (6.0! * DEL + 3.0! * DEL2 - 3.0! * DEL3) / 6.0!
        G4 = (DEL3 - DEL) / 6.0!
        LRH = MXLRHF(IG1) * G1 + MXLRHF(IG2) * G2
        LRH = LRH + MXLRHF(IG3) * G3 + MXLRHF(IG4) * G4
        LV = 1.0! / LRH
        VR = PC * MW * LV / (R0 * TC)
        If (OM > OMW) Then
            YFACT = 6.68 - 4.15 * OM + 2.8 * OM * OM - 50.0! * VR
        Else
            YFACT = 5.973 - 2.464 * OM - 45.05 * VR
        End If

    End Sub

    ''' <summary>
    ''' Solves for TB where the cubic through MXPVPF equals lp = ln(101325/PC), giving the 999
    ''' marker when lp is below MXPVPF(1) or no bracketing interval exists; it relies on DTREF, TLO
    ''' and THI left by earlier routines.
    ''' </summary>
    Sub MixCalcTBCALC()

        PB = 101325.0!
        lp = CType(Log(PB / PC), Single)
        If (lp < MXPVPF(1)) Then
            TB = 999.0!
            Exit Sub
        End If
        Dim I As Int16
        Dim J As Integer
        ' Finds the first J with MXPVPF(J) <= lp <= MXPVPF(J+1) and the linear fraction FRAC:
        ' values -2 and -1 at J = 3 with lp = -1.25 give I = 3 and FRAC = 0.75.
        For J = 1 To 10
            If (MXPVPF(J) <= lp And lp <= MXPVPF(J + 1)) Then
                I = CType(J, Short)
                FRAC = (lp - MXPVPF(J)) / (MXPVPF(J + 1) - MXPVPF(J))
                Exit For
            End If
        Next J
        Select Case (I)
            Case Is = 1
                T2 = TLO + DTREF
                TB = T2 + (FRAC - 1.0!) * DTREF
                IG1 = 1
                IG2 = 2
                IG3 = 3
                IG4 = 4
            Case Is = 10
                T2 = THI - 2.0! * DTREF
                TB = T2 + (FRAC + 1.0!) * DTREF
                IG1 = 8
                IG2 = 9
                IG3 = 10
                IG4 = 11
            Case Else
                T2 = TLO + (I - 1) * DTREF
                TB = T2 + FRAC * DTREF
                IG1 = CType(I - 1, Short)
                IG2 = I
                IG3 = CType(I + 1, Short)
                IG4 = CType(I + 2, Short)
        End Select
        ' TB2 is the temperature of grid point IG2, where DEL = 0.
        TB2 = TLO + (IG2 - 1) * DTREF
        If (IG2 < 2 Or IG2 > 9) Then
            TB = 999.0!
            Exit Sub
        End If
        ' Newton steps on the power form of the same cubic through IG1..IG4 as the G weights; FDX
        ' is the slope per unit temperature, hence the division by DTREF. It stops after a step
        ' under 0.001 or 20 steps, leaving the last iterate in TB.
        For J = 1 To 20
            DEL = (TB - TB2) / DTREF
            DEL2 = DEL * DEL
            DEL3 = DEL2 * DEL
            A0 = MXPVPF(IG2)
            A1 = (-2.0! * MXPVPF(IG1) - 3.0! * MXPVPF(IG2) + 6.0! * MXPVPF(IG3) - MXPVPF(IG4)) / 6.0!
            A2 = (3.0! * MXPVPF(IG1) - 6.0! * MXPVPF(IG2) + 3.0! * MXPVPF(IG3)) / 6.0!
            A3 = (-1.0! * MXPVPF(IG1) + 3.0! * MXPVPF(IG2) - 3.0! * MXPVPF(IG3) + MXPVPF(IG4)) / 6.0!
            FX = A0 + A1 * DEL + A2 * DEL2 + A3 * DEL3 - lp
            FDX = (A1 + 2.0! * A2 * DEL + 3.0! * A3 * DEL2) / DTREF
            TB0 = TB
            TB = TB - FX / FDX
            If (Math.Abs(TB - TB0) < 0.001) Then Exit For
        Next J

    End Sub

    ''' <summary>
    ''' MXLMUF is the PER(2,J)-weighted geometric mean: weights 0.5 and 0.5 with values 1 and 4 give
    ''' exp(0.5*ln 4) = 2.
    ''' </summary>
    Sub MixCalcLMUCALC()

        For i As Integer = 1 To 11
            T = DTACT * (i - 1) + TLACT
            Sum = 0.0!
            For J As Integer = 1 To IMAX
                If (T < TMXMAX And T > TMXMIN) Then
                    DUM = MXLMUACT(J, i)
                Else
                    DUM = MXLMURED(J, i)
                End If
                Sum = Sum + PER(2, J) * Log(DUM)
            Next J
            MXLMUF(i) = CType(Exp(Sum), Single)
        Next i

    End Sub

    ''' <summary>
    ''' Fills MXSGF at TLO + (i-1)*DT for i = 1..11 from a correlation whose QP and m are quadratics
    ''' in OM and XF, scaled by 0.0004642*PC^(2/3)*TC^(1/3)/1000.
    ''' </summary>
    Sub MixCalcHakim()

        DT = (THI - TLO) / 10.0!
        For i As Integer = 1 To 11
            T = TLO + (i - 1) * DT
            TR = T / TC
            QP = 0.156 + 0.365 * OM - 1.754 * XF - 13.57 * XF * XF
            QP = QP - 0.506 * OM * OM + 1.287 * OM * XF
            m = 1.21 + 0.5385 * OM - 14.61 * XF - 32.07 * XF * XF
            m = m - 1.656 * OM * OM + 22.03 * OM * XF
            Dum1 = 0.0004642!
            Dum2 = CType(PC ^ 0.66667, Single)
            DUM3 = CType(TC ^ 0.33333, Single)
            ' Above TC the base 2.5*(1-TR) is negative, and a fractional power m then yields NaN,
            ' which the check below catches.
            DUM4 = CType((2.5 * (1.0! - TR)) ^ m, Single)
            SG = Dum1 * Dum2 * DUM3 * QP * DUM4 / 1000.0!
            MXSGF(i) = SG
            ' A negative or NaN point rebuilds the whole table through MixCalcBrock, but this loop
            ' continues, so points after the last failure get this correlation again while earlier
            ' points keep MixCalcBrock's values.
            If (SG < 0.0! Or Single.IsNaN(SG)) Then MixCalcBrock()
        Next i

    End Sub

    ''' <summary>
    ''' Alternative MXSGF table on the same 11 points, proportional to (0.132*AC -
    ''' 0.279)*(1-TR)^(11/9) with AC = 4.83*OM + 5.824.
    ''' </summary>
    Sub MixCalcBrock()

        DT = (THI - TLO) / 10.0!
        For i As Integer = 1 To 11
            T = TLO + DT * (i - 1)
            TR = T / TC
            ' Clamping TR at 1 keeps the base of the fractional power non-negative, so points at
            ' or above TC get exactly 0 rather than NaN.
            If (TR > 1.0!) Then TR = 1.0!
            AC = 4.83 * OM + 5.824
            Dum1 = 0.0004642!
            Dum2 = CType(PC ^ 0.66667, Single)
            DUM3 = CType(TC ^ 0.33333, Single)
            DUM4 = 0.132 * AC - 0.279
            DUM5 = (1.0! - TR) ^ 1.2222222222222223
            SG = Dum1 * Dum2 * DUM3 * DUM4 * DUM5 / 1000.0!
            MXSGF(i) = SG
        Next i

    End Sub

    ''' <summary>
    ''' Resets the 11-point mixture tables and the 10-by-11 component tables to the 999 marker, and
    ''' zeroes IRS and both PER rows for components 1 to 10.
    ''' </summary>
    Sub MixCalcSETUP()

        For i As Integer = 1 To 11
            MXLKF(i) = 999.0!
            MXLRHF(i) = 999.0!
            MXLCPF(i) = 999.0!
            MXLMUF(i) = 999.0!
            For J As Integer = 1 To 10
                MLK(J, i) = 999.0!
                MLRH(J, i) = 999.0!
                MLCP(J, i) = 999.0!
                MLMU(J, i) = 999.0!
            Next J
        Next i
        For i As Integer = 1 To 10
            IRS(i) = 0
            PER(1, i) = 0.0!
            PER(2, i) = 0.0!
        Next i

    End Sub


    ''' <summary>
    ''' Builds series from TAU and AT as set by PTPARAMETERS: TPW(k) = TPW(1)*AT^(k-1) up to k = 8
    ''' and RQW(k) = RQW(1)*D1^(k-1) up to k = 6. TPW(1), RQW(1), YW(1), YW1(1..2) and YW2(1..3) are
    ''' not written here.
    ''' </summary>
    Sub TFUNCTIONS()

        D1 = CType(TAU - TDW, Single)
        D2 = CType(TAU - TCW, Single)
        For I As Integer = 1 To 7
            TPW(I + 1) = TPW(I) * AT
        Next I
        For I As Integer = 1 To 5
            RQW(I + 1) = RQW(I) * D1
        Next I
        For j As Integer = 2 To 7
            ' YW(j) = D2*D1^(j-2)*RQW(1); when RQW(1) is 1, YW1 and YW2 are its first and second
            ' TAU-derivatives, e.g. the first is (j-2)*D2*D1^(j-3) + D1^(j-2).
            YW(j) = D2 * RQW(j - 1)
        Next j
        For j As Integer = 3 To 7
            YW1(j) = (j - 2) * D2 * RQW(j - 2) + RQW(j - 1)
        Next j
        For j As Integer = 4 To 7
            YW2(j) = (j - 2) * ((j - 3) * D2 * RQW(j - 3) + 2.0 * RQW(j - 2))
        Next j
        ' UUU sums CW(1..6) against AT powers plus an LT term; U2 and U3 weight the same
        ' coefficients by (1-j) and j*(j-1) with the powers shifted up, and U4 = UUU + TAU*U2.
        UUU = LT * (CW(7) + CW(8) / TAU)
        For j As Integer = 1 To 6
            UUU = UUU + CW(j) * TPW(j)
        Next j
        U2 = -CW(7) * AT - CW(8) * (1.0 + LT) * AT2
        For j As Integer = 2 To 6
            U2 = U2 + CW(j) * (1 - j) * TPW(j + 1)
        Next j
        U3 = (CW(7) + CW(8) * (2.0 * LT + 3.0) * AT) * AT2
        For j As Integer = 2 To 6
            U3 = U3 + CW(j) * j * (j - 1) * TPW(j + 2)
        Next j
        U4 = UUU + TAU * U2

    End Sub

    ''' <summary>
    ''' Builds power series RPW(I,1) in RW-RCW and RPW(I,2) in RW-RDW, then ZW(j) for j = 1..7 as
    ''' the sum of AW(I,j)*RPW(I) plus (AW(9,j)+AW(10,j)*RW)*ERW, with ZW1 and ZW2 drawn from D7W
    ''' and D8W. Column 1 serves only j = 1; RW and ERW come from RPARAMETERS.
    ''' </summary>
    Sub RFUNCTIONS()

        D1 = CType(RW - RCW, Single)
        D2 = CType(RW - RDW, Single)
        D3 = 1.0 - EW * RW
        D4 = -1.0! - D3
        D5 = EW * ERW
        For I As Integer = 2 To 8
            RPW(I, 1) = RPW(I - 1, 1) * D1
            RPW(I, 2) = RPW(I - 1, 2) * D2
        Next I
        ZW(1) = AW(1, 1) * RPW(1, 1) + AW(2, 1) * RPW(2, 1)
        ZW1(1) = AW(2, 1) * RPW(1, 1)
        ZW2(1) = 0.0
        For I As Integer = 3 To 8
            ZW(1) = ZW(1) + AW(I, 1) * RPW(I, 1)
            ZW1(1) = ZW1(1) + D7W(I, 1) * RPW(I - 1, 1)
            ZW2(1) = ZW2(1) + D8W(I, 1) * RPW(I - 2, 1)
        Next I
        ' The exponential parts are the exact first and second RW-derivatives of
        ' (AW(9)+AW(10)*RW)*ERW, using D3 = 1-EW*RW, D4 = -1-D3 and D5 = EW*ERW.
        ZW(1) = ZW(1) + (AW(9, 1) + AW(10, 1) * RW) * ERW
        ZW1(1) = ZW1(1) + (AW(10, 1) * D3 - EW * AW(9, 1)) * ERW
        ZW2(1) = ZW2(1) + (AW(10, 1) * D4 + EW * AW(9, 1)) * D5
        For j As Integer = 2 To 7
            ZW(j) = AW(1, j) * RPW(1, 2) + AW(2, j) * RPW(2, 2)
            ZW1(j) = AW(2, j) * RPW(1, 2)
            ZW2(j) = 0.0
            For I As Integer = 3 To 8
                ZW(j) = ZW(j) + AW(I, j) * RPW(I, 2)
                ZW1(j) = ZW1(j) + D7W(I, j) * RPW(I - 1, 2)
                ZW2(j) = ZW2(j) + D8W(I, j) * RPW(I - 2, 2)
            Next I
            ZW(j) = ZW(j) + (AW(9, j) + AW(10, j) * RW) * ERW
            ZW1(j) = ZW1(j) + (AW(10, j) * D3 - EW * AW(9, j)) * ERW
            ZW2(j) = ZW2(j) + (AW(10, j) * D4 + EW * AW(9, j)) * D5
        Next j

    End Sub

    ''' <summary>
    ''' Pairs YW with ZW, ZW1 and ZW2, and YW1 and YW2 with ZW and ZW1, so it needs TFUNCTIONS and
    ''' RFUNCTIONS run for the same state; AJ1..AJ5 then feed INTENERGY, ENTROPY, ENTHALPY, SPHEAT
    ''' and EXPANSIVITY.
    ''' </summary>
    Sub RTFUNCTIONS()

        Q = 0.0
        Q1 = 0.0
        Q2 = 0.0
        For j As Integer = 1 To 7
            Q = Q + YW(j) * ZW(j)
            Q1 = Q1 + YW(j) * ZW1(j)
            Q2 = Q2 + YW(j) * ZW2(j)
        Next j
        AJ1 = PW / (RRW * RW * TW)
        AJ2 = Q + 3.0 * RW * Q1 + RW2 * Q2
        Q3 = 0.0
        Q4 = 0.0
        Q5 = 0.0
        For j As Integer = 1 To 7
            Q3 = Q3 + YW1(j) * ZW(j)
            Q4 = Q4 + YW2(j) * ZW(j)
            Q5 = Q5 + YW1(j) * ZW1(j)
        Next j
        AJ3 = TAU * Q3
        AJ4 = AJ3 + RW * TAU * Q5
        AJ5 = TAU * Q4

    End Sub

    Sub INTENERGY()

        ' Each property routine here writes only slot 3 of its result array.
        DUS(3) = TR * (RW * AJ3)

    End Sub

    Sub ENTROPY()

        DSS(3) = CType(Log(AJ1) - RW * Q + RW * AJ3, Single)

    End Sub

    Sub ENTHALPY()

        DHS(3) = TR * (AJ1 + RW * AJ3 - 1.0)

    End Sub

    Sub SPHEAT()

        ' When either early exit is taken, DCVS(3) and DCPS(3) keep their previous values.
        If (JPH = 1 And ILCRIT = 1) Then Exit Sub    ' Liquid phase solution
        If (JPH = 2 And IVCRIT = 1) Then Exit Sub    ' Vapor phase solution

        DCVS(3) = CType(-RW * TAU * AJ5, Single)
        DCPS(3) = CType(AJ1 - RW * (AJ4 + TAU * AJ5) - 1.0, Single)
        DCPS(3) = DCPS(3) + RW * (AJ2 + AJ4) * (RW * AJ4 - AJ1) / (AJ1 + RW * AJ2)

    End Sub

    Sub EXPANSIVITY()

        ' D1 and D2 are scratch fields shared with TFUNCTIONS and RFUNCTIONS, each assigning them
        ' before use; since TAU/1000 is 1/TW, BE equals (AJ1 - RW*AJ4)/((AJ1 + RW*AJ2)*TW).
        D1 = CType(AJ1 - RW * AJ4, Single)
        D2 = CType(AJ1 + RW * AJ2, Single)
        BE = CType(TAU / 1000.0 * D1 / D2, Single)
        ECS(3) = BE * TQW

    End Sub

    Sub PTPARAMETERS()

        PW = PR * PCW                                ' Calculates pressure
        TW = TR * TQW                                ' Calculates absolute temperature
        ' TAU and AT are reciprocals: TW = 500 gives TAU = 2, AT = 0.5 and AT2 = 0.25.
        TAU = 1000.0 / TW
        TAU2 = TAU * TAU
        LT = Log(TW)
        AT = TW / 1000.0
        AT2 = AT * AT

    End Sub

    Sub RPARAMETERS()

        RW = PCW / (RRW * TQW * VR1(3))                      ' Calculate reduced density, RR
        ' ERW is the exp(-EW*RW) factor that RFUNCTIONS uses in its exponential terms.
        ERW = Exp(-EW * RW)
        RW2 = RW * RW
        RW3 = RW2 * RW
        LR = Log(RW)

        V = CType(1.0 / RW, Single)                          ' Specific volume, CM**3/G-MOLE

    End Sub

    ''' <summary>
    ''' Reads each fixed-length record of a random-access file under DataPath as Int16 or Single;
    ''' index 0 holds Nothing so list(n) is record n, matching FileGet's 1-based record numbers. Any
    ''' other dataType yields only the placeholder.
    ''' </summary>
    Private Function ReadDataFile(fileName As String, recordLength As Integer, dataType As Type) As List(Of Object)
        Dim list As New List(Of Object)

        Dim fd As Integer = FreeFile()
        Dim posn As Integer = 1

        ' Opened read-only while denying other writers; recordLength matches the value size, 2 for
        ' Int16 and 4 for Single.
        FileOpen(fd, DataPath & fileName, OpenMode.Random, OpenAccess.Read, OpenShare.LockWrite, recordLength)
        list.Add(Nothing)

        If dataType = GetType(Int16) Then

            Do Until EOF(fd)
                Dim x As Int16
                FileGet(fd, x, posn)
                list.Add(x)
                posn += 1
            Loop

        ElseIf dataType = GetType(Single) Then

            Do Until EOF(fd)
                Dim x As Single
                FileGet(fd, x, posn)
                list.Add(x)
                posn += 1
            Loop

        End If

        FileClose(fd)
        Return list
    End Function

    ''' <summary>
    ''' Loads the data files once into ChempakFileData keyed by file name; while the dictionary is
    ''' set, later calls return at once.
    ''' </summary>
    Friend Sub ReadChempakDataFiles()
        If ChempakFileData IsNot Nothing Then
            Return
        End If

        ' The dictionary is assigned before any file is read. If a read throws, it is cleared
        ' again so that a later call reads all files afresh.
        Try
        ChempakFileData = New Dictionary(Of String, List(Of Object))

        ' CP19 and CP0 hold 2-byte Int16 records; each other file holds 4-byte Single records.
        ChempakFileData.Add("CP19.DTR", ReadDataFile("CP19.DTR", 2, GetType(Int16)))
        ChempakFileData.Add("CP0.DTR", ReadDataFile("CP0.DTR", 2, GetType(Int16)))
        ChempakFileData.Add("CP1.DTR", ReadDataFile("CP1.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP2.DTR", ReadDataFile("CP2.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP3.DTR", ReadDataFile("CP3.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP5.DTR", ReadDataFile("CP5.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP4.DTR", ReadDataFile("CP4.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP6.DTR", ReadDataFile("CP6.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP7.DTR", ReadDataFile("CP7.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP30.DTR", ReadDataFile("CP30.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP31.DTR", ReadDataFile("CP31.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP8A.DTR", ReadDataFile("CP8A.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP8B.DTR", ReadDataFile("CP8B.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP8C.DTR", ReadDataFile("CP8C.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP8D.DTR", ReadDataFile("CP8D.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP9.DTR", ReadDataFile("CP9.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP10.DTR", ReadDataFile("CP10.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP11.DTR", ReadDataFile("CP11.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP12.DTR", ReadDataFile("CP12.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP13.DTR", ReadDataFile("CP13.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP14.DTR", ReadDataFile("CP14.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP15.DTR", ReadDataFile("CP15.DTR", 4, GetType(Single)))
        ChempakFileData.Add("CP16.DTR", ReadDataFile("CP16.DTR", 4, GetType(Single)))
        Catch
            ChempakFileData = Nothing
            Throw
        End Try

    End Sub

End Module
