Partial Module CPWCOMP

    Sub ESTABLE()
        'Find ITab>0, the index along tr for which TR<TTAB, i.e. for which ITab is the right-hand neighbor on tr
        'Find JTab>0, the index along pr for which PR<PTAB, i.e. for which JTab is the right-hand neighbor on pr
        ITab = JNT - 1
        For I = 1 To JNT
            ' Finds the first entry above TR. If TR is not below any entry, ITab is set to the
            ' last bracket, JNT - 1; if TR is below TTAB(1), ITab becomes 0.
            If TR < TTAB(I) Then
                ITab = I - 1
                Exit For
            End If
        Next


        JTAB = JNP - 1
        For j = 1 To JNP
            If PR < PTAB(j) Then
                JTAB = j - 1
                Exit For
            End If
        Next j

        ' A lower index below 1 is lifted to 1, so ITab = 1 gives IZERO = 1.
        IZERO = ITab - 1
        If IZERO < 1 Then
            IZERO = 1
        End If
        JZERO = JTAB - 1
        If JZERO = 0 Then
            JZERO = 1
        End If
    End Sub

    Sub ESNONPROPS()
        If JPH = 1 Then
            VL = ES1 * V1L + ES2 * V2L
            'For 2-phase case, RHO should normally be evaluated from L and V properties, rather than by interpolation to P 
            ZL = VL * PR / TR
            ' Converts reduced volume to volume per unit mass through R0*TC/PC and MW. For JPH
            ' other than 1 or 2, V and Z keep their previous values.
            V = R0 * TC * VL / (MW * PC)
            Z = ZL
        ElseIf JPH = 2 Then
            ' Vapor interpolates Z and derives VV from it; liquid does the reverse.
            ZV = ES1 * Z1V + ES2 * Z2V
            VV = ZV * TR / PR
            V = R0 * TC * VV / (MW * PC)
            Z = ZV
        End If
        DH = ES1 * DHS(1) + ES2 * DHS(2)
        DU = ES1 * DUS(1) + ES2 * DUS(2)
        DS = ES1 * DSS(1) + ES2 * DSS(2)
        DCV = ES1 * DCVS(1) + ES2 * DCVS(2)
        DCP = ES1 * DCPS(1) + ES2 * DCPS(2)
        EC = ES1 * ECS(1) + ES2 * ECS(2)
        ESALLPROPS()
    End Sub

    Sub ESPOLPROPS()
        If JPH = 1 Then
            ' The third term uses index 3, filled by WATER or WATER0.
            VL = ES1 * V1L + ES2 * V2L + ES3 * V3L
            'For 2-phase case, RHO should normally be evaluated from L and V properties, rather than by interpolation to P 
            ZL = VL * PR / TR
            V = R0 * TC * VL / (MW * PC)
            Z = ZL
        ElseIf JPH = 2 Then
            ZV = ES1 * Z1V + ES2 * Z2V + ES3 * Z3V
            VV = ZV * TR / PR
            V = R0 * TC * VV / (MW * PC)
            Z = ZV
        End If
        DH = ES1 * DHS(1) + ES2 * DHS(2) + ES3 * DHS(3)
        DU = ES1 * DUS(1) + ES2 * DUS(2) + ES3 * DUS(3)
        DS = ES1 * DSS(1) + ES2 * DSS(2) + ES3 * DSS(3)
        DCV = ES1 * DCVS(1) + ES2 * DCVS(2) + ES3 * DCVS(3)
        DCP = ES1 * DCPS(1) + ES2 * DCPS(2) + ES3 * DCPS(3)
        EC = ES1 * ECS(1) + ES2 * ECS(2) + ES3 * ECS(3)
        ESALLPROPS()
    End Sub

    Sub ESALLPROPS()
        H = R * TC * DH + H0 + DHZERO
        U = H - P * V
        ' Shifts the ideal-gas entropy from PZERO to P, so P must be positive. For example, P =
        ' 10*PZERO lowers S by R*ln 10, about 2.30 R.
        S = R * DS + S0 + DSZERO - R * Math.Log(P / PZERO)
        'Note. S0 is the index entropy for ideal gas at T0=298.15, P0=1 bar)
        'In the property package formulation, SOFormula is the defined formula for entropy of the pure ideal gas at T0=298.15 K and P0=1 bar. 
        CV = R * DCV + CV0
        CP = R * DCP + CP0
        ' Dividing by TC turns the reduced expansivity into one per kelvin. With ECS = 1/TR from
        ' the ideal-gas branches, BE = 1/T; for example TR = 2 and TC = 300 K give 1/600 per K.
        BE = EC / TC
    End Sub

    ''' <summary>
    ''' Lee-Kesler terms for reference indices 1 and 2; index 3 is left to WATER. Reduced volumes
    ''' above 10000 are treated as the ideal-gas limit and sent to LEEKESLER0.
    ''' </summary>
    Sub LEEKESLER()
        'Lee-Kesler routine for Z correction and its derivatives
        If VR1(1) > 10000 Or VR1(2) > 10000 Then LEEKESLER0() : Exit Sub
        TR2 = TR * TR
        TR3 = TR2 * TR
        TR4 = TR3 * TR
        PR2 = PR * PR
        PR3 = PR2 * PR
        PR4 = PR3 * PR
        E0 = 0.001
        OMRAT = OM / OMR
        PRTR = PR / TR

        For I = 1 To 2
            BBS(I) = B1(I) - B2(I) / TR - B3(I) / TR2 - B4(I) / TR3
            CCS(I) = C1S(I) - C2S(I) / TR + C3S(I) / TR3
            DDS(I) = D1S(I) + D2S(I) / TR
            DBB(I) = B2(I) / TR2 + 2 * B3(I) / TR3 + 3 * B4(I) / TR4
            DCC(I) = C2S(I) / TR2 - 3 * C3S(I) / TR4
            DDD(I) = -D2S(I) / TR2
        Next I

        For I = 1 To 2
            VR2(I) = VR1(I) * VR1(I)
            VR3(I) = VR2(I) * VR1(I)
            VR4(I) = VR3(I) * VR1(I)
            VR5(I) = VR4(I) * VR1(I)
            VR6(I) = VR5(I) * VR1(I)
            VR7(I) = VR6(I) * VR1(I)
            GTERM(I) = Gamma(I) / VR2(I)
            ETERM(I) = Math.Exp(-GTERM(I))
            ZZ(I) = PRTR * VR1(I)
        Next I

        For I = 1 To 2
            EES(I) = C4S(I) / (2 * TR3 * Gamma(I))
            DUM = BETA(I) + 1 + GTERM(I)
            EES(I) = EES(I) * (BETA(I) + 1 - DUM * ETERM(I))
        Next I

        For I = 1 To 2
            DFDV(I) = -BBS(I) / VR2(I) - 2 * CCS(I) / VR3(I) - 5 * DDS(I) / VR6(I)
            DUM = 2 * C4S(I) * (-BETA(I) + GTERM(I) * (-2 + BETA(I) + GTERM(I)))
            DUM = DUM * ETERM(I) / (TR3 * VR3(I))
            DFDV(I) = DFDV(I) + DUM - PRTR
        Next I

        For I = 1 To 2
            DFDT(I) = DBB(I) / VR1(I) + DCC(I) / VR2(I) + DDD(I) / VR5(I)
            DUM = 3 * C4S(I) * (BETA(I) + GTERM(I)) * ETERM(I) / (TR4 * VR2(I))
            DFDT(I) = DFDT(I) - DUM + PR * VR1(I) / TR2
        Next I

        For I = 1 To 2
            ' Since PR = ZZ*TR/VR, these equal dPR/dVR at constant TR and dPR/dTR at constant VR.
            DPDV(I) = TR * DFDV(I) / VR1(I)
            DPDT(I) = TR * DFDT(I) / VR1(I)
        Next I

        For I = 1 To 2
            ' This is the implicit derivative of the residual F(VR,TR) = 0 at constant PR: dVR/dTR
            ' = -dF/dTR / dF/dVR. ECS is then (1/VR)*dVR/dTR, the expansivity per unit reduced
            ' temperature.
            DVDT(I) = -DFDT(I) / DFDV(I)
            ECS(I) = DVDT(I) / VR1(I)
        Next I

        For I = 1 To 2
            DHS(I) = ZZ(I) - 1 - TR * DBB(I) / VR1(I) - TR * DCC(I) / (2 * VR2(I))
            DHS(I) = DHS(I) - TR * DDD(I) / (5 * VR5(I)) + 3 * EES(I)
            DHS(I) = TR * DHS(I)
        Next I

        For I = 1 To 2
            DUS(I) = DHS(I) - TR * (ZZ(I) - 1)
        Next I

        For I = 1 To 2
            ' BBS + TR*DBB reduces to B1 + B3/TR^2 + 2*B4/TR^3, and CCS + TR*DCC reduces to C1S -
            ' 2*C3S/TR^3, so the entropy needs no separate coefficient sums.
            DSS(I) = Math.Log(ZZ(I)) - (BBS(I) + TR * DBB(I)) / VR1(I)
            DSS(I) = DSS(I) - (CCS(I) + TR * DCC(I)) / (2 * VR2(I))
            DSS(I) = DSS(I) - D1S(I) / (5 * VR5(I)) + 2 * EES(I)
        Next I

        ' DCPS divides by DPDV, which tends to zero at a critical point. When any of these flags
        ' is set, DCVS and DCPS are not recomputed and keep the values from the previous call.
        If ICRIT = 1 Then Exit Sub
        If JPH = 1 And ILCRIT = 1 Then Exit Sub
        If JPH = 2 And IVCRIT = 1 Then Exit Sub

        For I = 1 To 2
            DCVS(I) = 2 * (B3(I) + 3 * B4(I) / TR) / (TR2 * VR1(I))
            DCVS(I) = DCVS(I) - 3 * C3S(I) / (TR3 * VR2(I)) - 6 * EES(I)
            ' The -1 removes the ideal-gas CP-CV difference of one R, so DCPS stays a departure
            ' like DCVS.
            DCPS(I) = DCVS(I) - 1 - TR * DPDT(I) * DPDT(I) / DPDV(I)
        Next I
    End Sub

    Sub LEEKESLER0()
        'Lee-Kesler routine for Z correction, derivatives forced to be 0
        E0 = 0.001 : OMRAT = OM / OMR : PRTR = PR / TR

        For I = 1 To 2
            ZZ(I) = 1
        Next I

        For I = 1 To 2
            ECS(I) = 1 / TR
        Next I

        For I = 1 To 2
            DHS(I) = 0
        Next I

        For I = 1 To 2
            DUS(I) = 0
        Next I

        For I = 1 To 2
            DSS(I) = 0
        Next I

        If ICRIT = 1 Then Exit Sub

        For I = 1 To 2
            DCVS(I) = 0
            DCPS(I) = 0
        Next I

    End Sub

    ''' <summary>
    ''' Fills index 3 for ESPOLPROPS. Reduced volumes above 10000 are sent to WATER0.
    ''' </summary>
    Sub WATER()
        'IAPWS95 local routine for water-specific variables 

        If VR1(3) > 10000 Then WATER0() : Exit Sub
        PTPARAMETERS()
        TFUNCTIONS()
        RPARAMETERS()
        RFUNCTIONS()
        RTFUNCTIONS()
        INTENERGY()
        ENTROPY()
        ENTHALPY()
        SPHEAT()
        EXPANSIVITY()
    End Sub

    Sub WATER0()
        'IAPWS95 local routine, if data not available
        DUS(3) = 0 : DSS(3) = 0 : DHS(3) = 0 : DCVS(3) = 0 : DCPS(3) = 0
        ' Ideal-gas limit as in LEEKESLER0: zero departures and expansivity 1/TR.
        ECS(3) = 1 / TR
    End Sub

    Sub VKGrid()
        'Van Velzen method. Calculate magic interpolation numbers 
        'These interpolate all 3 main temperature-dependent tables along tr or tref
        TA = 50
        ' The grid holds 11 temperatures from 50 to 1300 in steps of 125. IGG2 is clamped to 2..9
        ' so IGG1..IGG4 stay within 1..11; outside that range DEL leaves 0..1 and the cubic
        ' extrapolates.
        DTAB = (1300 - TA) / 10
        DUM = 1 + (T - TA) / DTAB
        IGG2 = Int(DUM)
        DEL = DUM - IGG2
        If IGG2 > 9 Then IGG2 = 9
        If IGG2 < 2 Then IGG2 = 2
        DEL = DUM - IGG2
        IGG1 = IGG2 - 1
        IGG3 = IGG2 + 1
        IGG4 = IGG3 + 1 'These numbers are Van Velzen's IG2-1, IG2, IG2+1, and IG2+2 numbers
        DEL2 = DEL * DEL
        DEL3 = DEL2 * DEL
        ' These are four-point cubic Lagrange weights; they always sum to 1 and at DEL = 0 they
        ' give 0, 1, 0, 0. For example, T = 362.5 gives DUM = 3.5, IGG2 = 3, DEL = 0.5 and weights
        ' -0.0625, 0.5625, 0.5625, -0.0625.
        GG1 = (-2 * DEL + 3 * DEL2 - DEL3) / 6
        GG2 = (6 - 3 * DEL - 6 * DEL2 + 3 * DEL3) / 6
        GG3 = (6 * DEL + 3 * DEL2 - 3 * DEL3) / 6
        GG4 = (DEL3 - DEL) / 6
    End Sub

    Sub VMUHP()
        '*VMU HP correlation for dilute gas viscosity for pologar and polar gases.  
        'Routine takes MW,Tc,Pc,Zc, and temperature T as input variables;  actual VMU is output. 
        'Routine also computes DUM, VMU/[high temperature limit viscosity] ratio.. 
        TRMU = T / TCVMU
        PRMU = P / PCVMU

        K0 = Math.Sqrt(MW) * PCVMU ^ 0.6667 / TCVMU ^ 0.166667

        'Find DUM, the Vumax/Vudil ratio;  this is higher for polar molecules. 
        DUM = ALP(2) + ALP(3) * TRMU ^ NLP + ALP(4) * Math.Exp(ALP(5) * TRMU)
        DUM = DUM + ALP(6) * Math.Exp(ALP(7) * TRMU)

        'Find factors FP0 and FQ0 for the high-density limit 
        FP0 = 1 : Dum1 = Math.Abs(.292 - ZCVMU)
        If JPL = 1 Then FP0 = 1 + 30.55 * Dum1 ^ 1.72
        If JPL = 2 Then FP0 = 1 + 30.55 * Dum1 ^ 1.72 * (0.96 + 0.1 * (TRMU - 0.7))
        FQ0 = 1
        ' Only IR 17 and 37 get an FQ0 other than 1, and only below TRMU 12; at TRMU = 12 the
        ' formulas give 1.28 and 1.17.
        If (IR = 17 And TRMU < 12) Then FQ0 = 1.28 * (1 - 0.00385 * (12 - TRMU) ^ (2 / MW))
        If (IR = 37 And TRMU < 12) Then FQ0 = 1.17 * (1 - 0.00385 * (12 - TRMU) ^ (2 / MW))
        Z1 = DUM * FP0 * FQ0

        'Find the Z ratio corresponding to the dilute gas to high-density correction 
        If TRMU > 1 Then VMUHPHT() Else VMUHPLT()
    End Sub

    Sub VMUHPLT()
        'Subroutine increases dilute gas viscosity cTo Z ratio as a function of TRMU for TRMU<1
        M = 3.262 + 14.98 * PRMU ^ 5.508
        Dim N = (1.39 + 5.746 * PRMU)
        ' At TRMU = 1 the last term vanishes, leaving Z2 = 0.6 + 0.76*PRMU^M.
        Z2 = 0.6 + 0.76 * PRMU ^ M + (1 - TRMU) * (6.99 * PRMU ^ N - 0.6)
        VMUHPCOMMON()
    End Sub

    Sub VMUHPHT()
        'Subroutine increases dilute gas viscosity cTo Z ratio as a function of TRMU for TRMU>1 
        AHP = AHPS(1) / TRMU * Math.Exp(AHPS(2) * TRMU ^ NHP)
        BHP = AHP * (BHPS(1) * TRMU - BHPS(2))
        CHP = CHPS(1) / TRMU * Math.Exp(CHPS(2) * TRMU ^ MHP)
        DHP = DHPS(1) / TRMU * Math.Exp(DHPS(2) * TRMU ^ PHP)
        EHP = 1.3088
        FHP = FHPS(1) * Math.Exp(FHPS(2) * TRMU ^ QHP)
        DUMA = AHP * PRMU ^ EHP
        DUMB = BHP * PRMU ^ FHP
        DUMC = CHP * PRMU ^ DHP
        Z2 = Z1 * (1 + DUMA / (DUMB + 1 / (1 + DUMC)))
        VMUHPCOMMON()
    End Sub

    Sub VMUHPCOMMON()
        'Completes calculation of z1, z2, and vmu/[vmu(high-density limit)] for both temperature ranges 
        YHP = Z2 / Z1
        FP = (1 + (FP0 - 1) / (YHP * YHP * YHP)) / FP0
        FQ = (1 + (FQ0 - 1) * (1 / YHP - .007 * Math.Log(YHP) ^ 4)) / FQ0
        ' VMU is scaled in place, so it must hold the dilute-gas viscosity on entry, and running
        ' VMUHP twice compounds the correction. When Z2 equals Z1, YHP is 1, FP and FQ are both 1,
        ' and VMU is unchanged.
        VMU = VMU * YHP * FP * FQ
    End Sub

    ''' <summary>
    ''' Writes the same IGG and GG variables as VKGrid with identical formulas, so whichever ran
    ''' last sets the weights.
    ''' </summary>
    Sub VMUGrid()
        'Van Velzen method. Calculate magic interpolation numbers 
        'These interpolate all 3 main temperature-dependent tables along tr or tref
        TA = 50
        DTAB = (1300 - TA) / 10
        DUM = 1 + (T - TA) / DTAB
        IGG2 = Int(DUM)
        DEL = DUM - IGG2
        If IGG2 > 9 Then IGG2 = 9
        If IGG2 < 2 Then IGG2 = 2
        DEL = DUM - IGG2
        IGG1 = IGG2 - 1
        IGG3 = IGG2 + 1
        IGG4 = IGG3 + 1 'These numbers are Van Velzen's IG2-1, IG2, IG2+1, and IG2+2 numbers
        DEL2 = DEL * DEL
        DEL3 = DEL2 * DEL
        GG1 = (-2 * DEL + 3 * DEL2 - DEL3) / 6
        GG2 = (6 - 3 * DEL - 6 * DEL2 + 3 * DEL3) / 6
        GG3 = (6 * DEL + 3 * DEL2 - 3 * DEL3) / 6
        GG4 = (DEL3 - DEL) / 6
    End Sub

    Sub MixCalcORDER()
        'Re-routed from older program;  now no different
    End Sub

    Sub MixCalcREAD()
        'Sub to read in pure component data and store it for IMIX substances 
        For IMIX = 1 To IMAX
            IR = IRS(IMIX)
            JMIXINDIC = 1
            ' PROPREAD overwrites the single-substance variables, so each component is copied into
            ' the MIX arrays before the next read. JMIXINDIC is 1 only during the call.
            PROPREAD(False)
            JMIXINDIC = 0
            MWMIX(IMIX) = MW
            TLOMIX(IMIX) = TLO
            THIMIX(IMIX) = THI
            TBMIX(IMIX) = TB
            TCMIX(IMIX) = TC
            PCMIX(IMIX) = PC
            VCMIX(IMIX) = VC
            OMMIX(IMIX) = OM
            ZRAMIX(IMIX) = ZRA
            ZCMIX(IMIX) = ZC
            JCTMIX(IMIX) = JCT
            JPLMIX(IMIX) = JPL
            JPL2MIX(IMIX) = JPL2
            YFACTMIX(IMIX) = YFACT
            XFACTMIX(IMIX) = XFACT
            For I = 1 To 11
                MLCP(IMIX, I) = LCPS(I)
                MLMU(IMIX, I) = LMUS(I)
                MLRH(IMIX, I) = LRHS(I)
                MLK(IMIX, I) = LKS(I)
                MVK(IMIX, I) = VKS(I)
                MVMU(IMIX, I) = VMUS(I)
                MPVP(IMIX, I) = PVPS(I)
                MCP0(IMIX, I) = CP0S(I)
                MH0(IMIX, I) = H0S(I)
                MS0(IMIX, I) = S0S(I)
            Next I
        Next IMIX
        ' Overwrites the TB and TF left by the last component read.
        TB = 999 : TF = 999
    End Sub

    Sub MixCalcMOLE()
        'Mixture calculation. Calculation of total #moles and mole percents of each component in mixture. 
        MixPerTotalize()
    End Sub

    Sub MixCalcLIMITS()
        'First, find IMIXLIQ=1 if this mixture can exist as a single-phase liquid. No if THI<TLO
        THI = TC
        DUM = 0
        For IMIX = 1 To IMAX
            DUM = DUM + PER(2, IMIX) * TLOMIX(IMIX)
        Next IMIX
        TLO = DUM
        TLOR = TLO / TC
        IMXLIQ = 1 : JLST = 1
        If THI < TLO Then IMXLIQ = 0 : JLST = 0

        'TMXMIN=highest TLOMIX of pure components; TMOMAX=lowest TCMIX of pure components 
        TMXMIN = 0 : TMXMAX = 1.0E+06
        For IMIX = 1 To IMAX
            If TLOMIX(IMIX) > TMXMIN Then TMXMIN = TLOMIX(IMIX)
            If TCMIX(IMIX) < TMXMAX Then TMXMAX = TCMIX(IMIX)
        Next IMIX

    End Sub

    Sub MixCalcLKCRIT()
        'Pseudocritical constants by L-K volumetric mixing rule
        For IMIX = 1 To IMAX
            ZCLK(IMIX) = 0.2905 - 0.085 * OMMIX(IMIX)
            VCLK(IMIX) = ZCLK(IMIX) * R0 * TCMIX(IMIX) / PCMIX(IMIX)
        Next IMIX

        SUM1 = 0 : Sum2 = 0
        For IMIX = 1 To IMAX
            For jmix = 1 To IMAX
                ' For IMIX = jmix the cube of the summed cube roots is 8*VCLK, so dividing SUM1 by
                ' 8 returns a pure component's volume. The 0.3333 exponent makes this inexact:
                ' VCLK = 1000 comes back as about 999.3.
                DUM = VCLK(IMIX) ^ 0.3333 + VCLK(jmix) ^ 0.3333
                Dum1 = DUM ^ 3
                SUM1 = Sum1 + PER(2, IMIX) * PER(2, jmix) * Dum1
                Dum2 = Math.Sqrt(TCMIX(IMIX) * TCMIX(jmix))
                Sum2 = Sum2 + PER(2, IMIX) * PER(2, jmix) * Dum1 * Dum2
            Next jmix
        Next IMIX
        VC = SUM1 / 8
        TC = Sum2 / SUM1

        'Pseudocentric factor
        SUM1 = 0 : Sum2 = 0
        For IMIX = 1 To IMAX
            SUM1 += PER(2, IMIX) * OMMIX(IMIX)
            Sum2 += PER(2, IMIX) * MWMIX(IMIX)
        Next IMIX
        OM = SUM1
        ' MixCalcVAPPROPCALC reads MW and OM as they are left here.
        MW = Sum2

        'Pseudo PC and VC, by L-K interpolation
        ZC = 0.2905 - 0.085 * OM
        ' PC needs the molar VC, so this must run before VC is divided by MW.
        PC = R0 * ZC * TC / VC 'VC is VCLK at this stage.  Use VC for ZC. 
        VC /= MW 'VC is now molal.
    End Sub

    Sub MixCalcVAPPROPCALC()
        'Routine to compute vapor critical constants and mole-percent based PHIs used for MXVMUF,MXVKF LIQ-mole components 

        'First compute GaStLE critical constants by linear combination rule 
        Sum1 = 0 : Sum2 = 0 : SUM3 = 0
        For IMIX = 1 To IMAX
            SUM1 = Sum1 + PER(2, IMIX) * TCMIX(IMIX)
            Sum2 = Sum2 + PER(2, IMIX) * ZCMIX(IMIX)
            SUM3 = Sum3 + PER(2, IMIX) * VCMIX(IMIX) * MWMIX(IMIX)
        Next IMIX
        TCVMU = SUM1 : ZCVMU = Sum2 : VCVMU = Sum3
        ' PCVMU uses the molar VCVMU before it is divided by MW. TCVMU, PCVMU and ZCVMU are the
        ' constants VMUHP reads.
        PCVMU = R0 * ZCVMU * TCVMU / VCVMU 'This is pressure in bar 
        VCVMU /= MW 'This is now the corrected molal volume

        'Find the GaStLE phi values using the regular critical constants,for vapor mu/k 
        For I = 1 To 11
            For jmix = 0 To 11
                ' PHI is cleared over 0..11 in both indices, so it must be dimensioned at least
                ' that large.
                For k = 0 To 11 : PHI(k, jmix) = 0 : Next k
            Next jmix
            For jmix = 1 To IMAX
                For k = 1 To IMAX
                    ' This is a Wilke-type interaction factor. For jmix = k it equals
                    ' (1+1)^2/Sqrt(16) = 1, so a single component gives MXVMUF(I) = MVMU(1, I). A
                    ' zero Sum or a zero MVMU yields Infinity or NaN.
                    Dum1 = 1 + Math.Sqrt(MVMU(jmix, I) / MVMU(k, I)) * (MWMIX(k) / MWMIX(jmix)) ^ 0.25
                    Dum2 = 8 * (1 + MWMIX(jmix) / MWMIX(k))
                    PHI(jmix, k) = Dum1 * Dum1 / Math.Sqrt(Dum2)
                Next k
            Next jmix
            MXVMUF(I) = 0
            For jmix = 1 To IMAX
                Sum = 0
                For k = 1 To IMAX
                    Sum = Sum + PER(2, k) * PHI(jmix, k)
                Next k
                MXVMUF(I) += PER(2, jmix) * MVMU(jmix, I) / Sum
            Next jmix
            J2 = I
        Next I

        ' Calculate new critical volume and critical temperature
        SUM1 = 0 : Sum2 = 0
        For jmix = 1 To IMAX
            For k = 1 To IMAX
                Dum1 = Math.Sqrt(TCMIX(jmix) * TCMIX(k))
                Dum2 = (VCMIX(jmix) * MWMIX(jmix)) ^ 0.3333 + (VCMIX(k) * MWMIX(k)) ^ 0.3333
                DUM3 = Dum2 ^ 3
                DUM4 = PER(2, jmix) * PER(2, k)
                SUM1 = Sum1 + Dum1 * DUM3 * DUM4
                Sum2 = Sum2 + DUM4 * DUM3
            Next k
        Next jmix
        VCVK = Sum2 / 8 'This is the molal critical volume
        TCVK = SUM1 / Sum2 'And this is the critical temperature. Approach is like LK 

        ' Calculate corresponding pressure
        ZCVK = 0.2905 - 0.085 * OM
        PCVK = R0 * ZCVK * TCVK / VCVK 'Finally-an equation for pc!
        VCVK /= MW 'This is molar volume,not molal

        'Find the VKGaSE phi values using the new critical constants,for vapor mu/k
        For I = 1 To 11
            For jmix = 0 To 11
                For k = 0 To 11 : PHI(k, jmix) = 0 : Next k
            Next jmix
            For jmix = 1 To IMAX
                For k = 1 To IMAX
                    ' The factors are built from the viscosity tables MVMU, not MVK, and are then
                    ' applied to the conductivities.
                    Dum1 = 1 + Math.Sqrt(MVMU(jmix, I) / MVMU(k, I)) * (MWMIX(k) / MWMIX(jmix)) ^ 0.25
                    Dum2 = 8 * (1 + MWMIX(jmix) / MWMIX(k))
                    PHI(jmix, k) = Dum1 * Dum1 / Math.Sqrt(Dum2)
                Next k
            Next jmix
            MXVKF(I) = 0
            For jmix = 1 To IMAX
                Sum = 0
                For k = 1 To IMAX
                    Sum = Sum + PER(2, k) * PHI(jmix, k)
                Next k
                MXVKF(I) += PER(2, jmix) * MVK(jmix, I) / Sum
            Next jmix
            J2 = I
        Next I

        'Mole fraction-based mixing rules. Results MXPVPF,MXCP0F,MXH0F,MXS0F for entire mixture; components have already been read in 
        For I = 1 To 11
            Sum = 0
            For jmix = 1 To IMAX
                Sum = Sum + PER(2, jmix) * MPVP(jmix, I)
            Next jmix
            MXPVPF(I) = Sum
        Next I

        For I = 1 To 11
            Sum = 0
            For jmix = 1 To IMAX
                ' Coefficients are weighted by mass fraction PER*MWMIX/MW. For example, equal
                ' moles of MW 2 and 18 give MW 10 and weights 0.1 and 0.9. This holds only while
                ' MW is the mole-fraction average of MWMIX.
                Sum = Sum + MCP0(jmix, I) * PER(2, jmix) * MWMIX(jmix)
            Next jmix
            MXCP0F(I) = Sum / MW
            J2 = I
        Next I

        For I = 1 To 11
            Sum = 0
            For jmix = 1 To IMAX
                Sum = Sum + MH0(jmix, I) * PER(2, jmix) * MWMIX(jmix)
            Next jmix
            MXH0F(I) = Sum / MW
            J2 = I
        Next I

        For I = 1 To 11
            Sum = 0
            For jmix = 1 To IMAX
                Sum = Sum + MS0(jmix, I) * PER(2, jmix) * MWMIX(jmix)
            Next jmix
            MXS0F(I) = Sum / MW
            J2 = I
        Next I
    End Sub

    Sub MixCalcTABSETUP()
        'Preliminary to Mixing calculation. Tables of mole-based LCP VMU RHO K LK VK VMU 
        'for all IMAX substances are set up. These tables have same 11 temperatures in each case;  equal to 11 profile T values in actual mixture calc. 
        'When indicator IDENT=1, substance temperatures are all the same. 
        'First, find the reduced action temperatures
        For IMIX = 1 To IMAX
            DTREF = (TCMIX(IMIX) - TLOMIX(IMIX)) / 10
            'TLOMIX is the lowest reduced temperature
            'Set up the reduced variable tables 
            TLRED = TLOR * TCMIX(IMIX) 'Reduced reference temp
            DTRED = (TCMIX(IMIX) - TLRED) / 10 'Reduced reference temp increment

            For I = 1 To 11
                T = DTRED * (I - 1) + TLRED 'Reduced reference temperature for table
                MixCalcTPROPS(IMIX) 'Set up the G's 
                LK = MLK(IMIX, IG1) * G1 + MLK(IMIX, IG2) * G2
                LK = LK + MLK(IMIX, IG3) * G3 + MLK(IMIX, IG4) * G4
                MXLKRED(IMIX, I) = LK 'Red LK
                LRH = MLRH(IMIX, IG1) * G1 + MLRH(IMIX, IG2) * G2
                LRH = LRH + MLRH(IMIX, IG3) * G3 + MLRH(IMIX, IG4) * G4
                MXLRHRED(IMIX, I) = LRH 'Red LRH
                LCP = MLCP(IMIX, IG1) * G1 + MLCP(IMIX, IG2) * G2
                LCP = LCP + MLCP(IMIX, IG3) * G3 + MLCP(IMIX, IG4) * G4
                MXLCPRED(IMIX, I) = LCP 'Red LCP 

                'Red LMU. Determine the II grid number for this substance 
                DUM = 1 + (T - TLOMIX(IMIX)) / DTREF
                I1 = Int(DUM) : If I1 < 1 Then I1 = 1
                If I1 > 10 Then I1 = 10
                I2 = I1 + 1
                T1 = TLOMIX(IMIX) + (I1 - 1) * DTREF
                T2 = T1 + DTREF

                'Do the log interpolation between TLO and TLO+10DT 
                B = Math.Log(MLMU(IMIX, I1) / MLMU(IMIX, I2)) / (1 / T1 - 1 / T2)
                A = Math.Log(MLMU(IMIX, I1)) - B / T1
                LMU = Math.Exp(A + B / T)
                MXLMURED(IMIX, I) = LMU
            Next I 'For temperature storing
        Next IMIX

        'Find the actual temperature based LCP,LK,VK,RHO,LMU tables 
        For jmix = 1 To IMAX
            DTREF = (TCMIX(jmix) - TLOMIX(jmix)) / 10
            'TLOMIX is the lowest reduced temperature

            TLACT = TLO 'Actual reference temp for these tables 
            DTACT = (TC - TLACT) / 10 'Actual reference increments for these tables 

            For k = 1 To 11
                T = DTACT * (k - 1) + TLACT 'Actual reference temperature for table  Set up the G's 
                MixCalcTPROPS(jmix)

                LK = MLK(jmix, IG1) * G1 + MLK(jmix, IG2) * G2
                LK = LK + MLK(jmix, IG3) * G3 + MLK(jmix, IG4) * G4
                MXLKACT(jmix, k) = LK 'ACT LK

                LRH = MLRH(jmix, IG1) * G1 + MLRH(jmix, IG2) * G2
                LRH = LRH + MLRH(jmix, IG3) * G3 + MLRH(jmix, IG4) * G4
                MXLRHACT(jmix, k) = LRH 'ACT LRH

                LCP = MLCP(jmix, IG1) * G1 + MLCP(jmix, IG2) * G2
                LCP = LCP + MLCP(jmix, IG3) * G3 + MLCP(jmix, IG4) * G4
                MXLCPACT(jmix, k) = LCP 'ACT LCP  Red LMU. Determine the II grid number for this substance 
                DUM = 1 + (T - TLOMIX(jmix)) / DTREF
                I1 = Int(DUM) : If I1 < 1 Then I1 = 1
                If I1 > 10 Then I1 = 10
                I2 = I1 + 1
                T1 = TLOMIX(jmix) + (I1 - 1) * DTREF
                T2 = T1 + DTREF

                'Do the log interpolation between TLO and TLO+10DT 
                B = Math.Log(MLMU(jmix, I1) / MLMU(jmix, I2)) / (1 / T1 - 1 / T2)
                A = Math.Log(MLMU(jmix, I1)) - B / T1
                LMU = Math.Exp(A + B / T)
                MXLMUACT(jmix, k) = LMU
            Next k 'For temperature storing
        Next jmix
    End Sub

    Sub MixCalcLIQPROPCALC()
        'Supervising routine for tabulation-based calculation of LKTP and other liquid quantities
        MixCalcLKCALC() 'Calculates MXLTP 
        MixCalcLCPCALC() 'Calculates MXLCPLQ
        MixCalcLMUCALC() 'Calculates MXLMULQ
        If (JPL2 > 0) Then
            MixCalcHakim() 'calculated VKL,LRHQ,DHLTP,DULTP,DSLQ,ZLTP, including ii<1
        Else
            MixCalcBrock() 'calculated VKL,LRHQ,DHLTP,DULTP,DSLQ,ZLTP, including ii<1
        End If
        MixCalcLRHCALC() 'Correlation;HLTP must be defined
        MixCalcYFACTCALC() 'Calculates MXY,PLQ,PVPLQ,ZLQ,MXX,PLTP, ZVDP, RHOVDP
        MixCalcTBCALC() 'Calculates MXTBNOR,MXTBACT
    End Sub

End Module
