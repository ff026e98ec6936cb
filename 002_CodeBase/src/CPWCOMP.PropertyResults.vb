Partial Module CPWCOMP

    Friend Sub VKCALC()

        'module name: VKCALC
        'abstract: This subroutine calculates the values of parameters EHTH and EHPH.
        'It also calculates the value for the thermal conductivity for a single component fluid
        'at the thermodynamic conditions given by T and V (refer to module VKGRID.BAS).

        Dim CV As Object, FC As Object, HC As Object, FFAC As Object, EHPHBAR As Object, EHTHBAR As Object, VMOL As Object, VCMOL As Object, ETA0 As Object, VMUM As Object, PRVK As Object, ZRHO As Object, TR5 As Object, TRINV As Object
        Dim LSTAR As Object, DHRFTC As Object, VKSTAR As Object, VRSM As Object, VR As Object
        Dim I As Integer
        'These were undefined

        If ITRAP = 1 Then On Error GoTo ErrorHandler
        Call VKGrid()                ':    Call subroutine
        ':
        VK = GG1 * VKS(IGG1) + GG2 * VKS(IGG2) + GG3 * VKS(IGG3) + GG4 * VKS(IGG4)
        ':
        TRINV = T / TCVK
        ':    Reduced temperature
        PRVK = P / PCVK
        ':    Reduced pressure
        VMOL = 1000 * MW * V
        VCMOL = 1000 * MW * VCVK
        CV = MW / 1000 * CV0
        ':    Heat capacity of ideal gas
        VR = VMOL / VCMOL
        ':    Ratio of V & VC
        If TRINV > 2 Then TR5 = 2 Else TR5 = TRINV
        ':    Truncated TR5
        VRSM = VR
        If VR < 0.5 Then VRSM = 0.5
        If VR > 2 Then VRSM = 2
        ':    Truncated VRSM
        Dum1 = (EHTHS(3) + EHTHS(4) / TR5) * (VRSM - 0.5)
        ':    Term containing TR
        Dum2 = EHTHS(1) + EHTHS(2) * Math.Log(TR5)
        ':    Term containing TR(sat)
        EHTHBAR = 1 + (OM - 0.011) * (Dum1 + Dum2)
        '
        Dum1 = 0.288 / ZC
        Dum2 = EHPHS(3) * (VRSM + EHPHS(4)) * Math.Log(TR5)
        ':    Term containing Vr
        DUM3 = EHPHS(1) * (VRSM + EHPHS(2))
        ':    Term containing Vr
        DUM4 = OM - 0.011
        EHPHBAR = (1 + DUM4 * (Dum2 + DUM3)) * Dum1
        ':
        FC = TCVK * EHTHBAR / 190.4
        HC = VCMOL * EHPHBAR / 99.2
        T0 = T / FC
        ZRHO = 16.04 * HC / VMOL
        ':
        ETA0 = 0
        ' This sums nine terms with exponents (I-4)/3: T0^-1 at I=1, T0^0 at I=4 and T0^(5/3) at
        ' I=9.
        For I = 1 To 9
            ETA0 = ETA0 + EHC(I) * T0 ^ ((I - 4) / 3)
        Next I
        ':
        Dum1 = EHB(3) - Math.Log(T0 / EHB(4))
        LSTAR = (EHB(1) + EHB(2) * Dum1 * Dum1) * ZRHO
        ':
        L1 = EHA(1) + EHA(2) / T0
        L2 = EHA(3) + EHA(4) / T0 ^ 1.5
        L3 = 6.1843 * ZRHO - 1
        L4 = EHA(5) + EHA(6) / T0 + EHA(7) / (T0 * T0)
        Dum1 = L2 * ZRHO ^ 0.1 + L3 * L4 * Math.Sqrt(ZRHO)
        DHRFTC = Math.Exp(L1) * (Math.Exp(Dum1) - 1) / 1000
        ':
        FFAC = HC ^ (-0.66667) * Math.Sqrt(16.04 * FC / MW)
        VMUM = ETA0 * FFAC * MW / 16.04
        VKSTAR = (LSTAR + DHRFTC) * FFAC
        ' This must stay after the grid assignment, because VK is the grid value plus VKSTAR.
        VK = VK + VKSTAR
        ':
        ':    - - - - - - - - - - - - - - - - - - - -
        Exit Sub

'Error handling routine follows.


ErrorHandler:
        ' x is a module field, not the error number. Only 3, 4 and 5 are handled. Case 4 retries
        ' the failing line and repeats for as long as that line keeps failing. Any other value
        ' leaves the Select and ends the routine.
        Select Case x
        Case 3
            Exit Sub

        Case 4
            Resume         'Prompt user with dialog box to re-enter data

        Case 5
            Resume Next    'Program does its own error handling and execution can
            'be continued fromthe next statement.

        End Select

    End Sub

    Friend Sub VLSATCALC(ILIQ As Short, ByRef VLSAT As Single)

        'module name: VLSATCALC
        'abstract: This subroutine calculates the liquid saturation volume in cc/g using
        'liquid database VLSATS (refer to PROPREAD). The calculation is based on four-point Lagrange
        'three-dimensional interpolation.

        Dim VLSAT1 As Object, VLSAT2 As Object, VLSAT3 As Object, VLSAT4 As Object
        Dim I As Integer
        'These were undefined

        If ITRAP = 1 Then On Error GoTo ErrorHandler
        ':
        ITR = 20
        For I = 1 To 22 '22
            ' The search takes the first entry not below TR, so TRSAT must be ascending.
            If TR <= TRSAT(I) Then
                ITR = I - 1
                Exit For
            End If
        Next I
        ':
        If ITR < 2 Then ITR = 2
        If ITR > 20 Then ITR = 20
        ':
        ':    - - - - - - - - - - - - - - - - - - - - -
        IG2 = ITR
        ' IG1..IG4 are ITR-1 to ITR+2, so clamping ITR to 2..20 keeps all four indices within
        ' TRSAT(1..22). Example: TR between TRSAT(5) and TRSAT(6) stops the search at I=6, so
        ' ITR=5 and the points are 4..7, with TR between the middle two.
        IG1 = IG2 - 1: IG3 = IG2 + 1: IG4 = IG3 + 1
        ' This overwrites the module-wide TR2, TR3, TR4 and IG1..IG4, which other routines also
        ' use.
        TR1 = TRSAT(IG1): TR2 = TRSAT(IG2): TR3 = TRSAT(IG3): TR4 = TRSAT(IG4)
        VLSAT1 = VLSATS(ILIQ, IG1)
        VLSAT2 = VLSATS(ILIQ, IG2)
        VLSAT3 = VLSATS(ILIQ, IG3)
        VLSAT4 = VLSATS(ILIQ, IG4)
        N01 = TR - TR1
        N02 = TR - TR2
        N03 = TR - TR3
        N04 = TR - TR4
        N1 = N02 * N03 * N04
        n2 = N01 * N03 * N04
        n3 = N01 * N02 * N04
        N4 = N01 * N02 * N03
        D12 = TR1 - TR2
        D13 = TR1 - TR3
        D14 = TR1 - TR4
        D23 = TR2 - TR3
        D24 = TR2 - TR4
        D34 = TR3 - TR4
        ' D1..D4 are the Lagrange denominators. The minus signs on D2 and D4 come from the
        ' reversed differences, for example D2 = (TR2-TR1)(TR2-TR3)(TR2-TR4). Two equal TRSAT
        ' values make a denominator zero.
        D1 = D12 * D13 * D14
        D2 = -D12 * D23 * D24
        D3 = D13 * D23 * D34
        D4 = -D14 * D24 * D34
        ' P1..P4 sum to 1, and each is 1 at its own point and 0 at the others. The result
        ' therefore equals the table value when TR sits on a grid point, and outside the clamped
        ' range the cubic extrapolates.
        P1 = N1 / D1
        P2 = n2 / D2
        P3 = n3 / D3
        P4 = N4 / D4
        ':
        VLSAT = P1 * VLSAT1 + P2 * VLSAT2 + P3 * VLSAT3 + P4 * VLSAT4
        ':
        Exit Sub

ErrorHandler:
        Select Case x
        Case 3
            Exit Sub

        Case 4
            Resume         'Prompt user with dialog box to re-enter data

        Case 5
            Resume Next    'Program does its own error handling and execution can
            'be continued fromthe next statement.

        End Select

    End Sub

    Friend Sub VMUCALC()

        'module name: VMUCALC
        'abstract: This subroutine calculates the value for viscosity for a single component
        'fluid at the thermodynamic conditions given by T and V. It performs two-dimensional
        'Lagrange four-point interpolation for the low pressure case and Lagrange double triplet
        'one-dimensional interpolation for the high pressure case.

        If ITRAP = 1 Then On Error GoTo ErrorHandler Else On Error Resume Next
        ':
        Call VMUGrid()
        ':
        VMU = GG1 * VMUS(IGG1) + GG2 * VMUS(IGG2) + GG3 * VMUS(IGG3) + GG4 * VMUS(IGG4)
        ' VMUHP runs after the grid result is stored, so VMU already holds the interpolated value
        ' when it starts. At or below 200000 (P's units), the grid value stands.
        If P > 200000 Then Call VMUHP()
        Exit Sub

ErrorHandler:
        Select Case x
        Case 3
            Exit Sub

        Case 4
            Resume         'Prompt user with dialog box to re-enter data

        Case 5
            Resume Next    'Program does its own error handling and execution can
            'be continued fromthe next statement.

        End Select

    End Sub

    Friend Sub ZEROPOINT()

        'module name : ZEROPOINT
        'abstract: This routine sets quantities to zero at chosen zero offsets

        If ITRAP = 1 Then On Error GoTo ErrorHandler
        '  Set zero offsets
        If TLO > 273.15 Then TZERO = TLO Else TZERO = 273.15
        T = TZERO
        '
        '
        If T < TC Then Call TLIQTAB()
        ' H0ZERO and S0ZERO are cleared before CP0CALC, but U0ZERO is not.
        H0ZERO = 0
        S0ZERO = 0
        '
        'Calculate zero baselines at zero offsets
        Call CP0CALC()
        ':
        H0ZERO = H0
        S0ZERO = S0
        U0ZERO = U0
        '
        'Now leave quantities set at their "zero" point
        H0 = 0
        S0 = 0
        U0 = 0
        '
        '  Zero offsets on the saturation line
        If Not (TC < 273.15) Then
            T = TZERO
            If T < TC Then Call TLIQTAB()
            Call PSATCALC()
            P = PSat
            PZERO = PSat
            TR = TZERO / TC
            PR = PSat / PC
            JSAT = 2
            JPH = 1
            Call EOS()
            ':
            DHZERO = -R * TC * DH
            DUZERO = -R * TC * DU
            DSZERO = -R * DS
            Exit Sub
        End If
        '  Zero offsets at one atmosphere
        T = TZERO
        ' 101325 is one standard atmosphere in pascals.
        P = 101325
        PZERO = P
        TR = TZERO / TC
        PR = PZERO / PC
        JSAT = 1
        JPH = 2
        Call EOS()
        ':
        DHZERO = -R * TC * DH
        DUZERO = -R * TC * DU
        DSZERO = -R * DS
        Exit Sub

ErrorHandler:
        Select Case x
        Case 3
            Exit Sub

        Case 4
            Resume         'Prompt user with dialog box to re-enter data

        Case 5
            Resume Next    'Program does its own error handling and execution can
            'be continued fromthe next statement.

        End Select

    End Sub

    Friend Sub ZVSATCALC(ILIQ As Short, ByRef ZVSAT As Single)

        'module name: ZVSATCALC
        'abstract: This subroutine calculates the saturation compressibility factor
        'using vapor database ZVSATS (refer to PROPREAD). The calculation is based
        'on four-point Lagrange three-dimensional interpolation.

        Dim ZVSAT1 As Object, ZVSAT2 As Object, ZVSAT3 As Object, ZVSAT4 As Object
        Dim I As Integer
        'These were undefined

        If ITRAP = 1 Then On Error GoTo ErrorHandler
        ':
        ITR = 20
        For I = 1 To 22
            If TR <= TRSAT(I) Then
                ITR = I - 1
                Exit For
            End If
        Next I
        ':
        If ITR < 2 Then ITR = 2
        If ITR > 20 Then ITR = 20
        ':
        ':    - - - - - - - - - - - - - - - - - - - -
        IG2 = ITR
        ' This uses the same stencil, clamping and Lagrange weights as VLSATCALC, applied to row
        ' ILIQ of ZVSATS.
        IG1 = IG2 - 1: IG3 = IG2 + 1: IG4 = IG3 + 1
        TR1 = TRSAT(IG1): TR2 = TRSAT(IG2): TR3 = TRSAT(IG3): TR4 = TRSAT(IG4)
        ZVSAT1 = ZVSATS(ILIQ, IG1)
        ZVSAT2 = ZVSATS(ILIQ, IG2)
        ZVSAT3 = ZVSATS(ILIQ, IG3)
        ZVSAT4 = ZVSATS(ILIQ, IG4)
        N01 = TR - TR1
        N02 = TR - TR2
        N03 = TR - TR3
        N04 = TR - TR4
        N1 = N02 * N03 * N04
        n2 = N01 * N03 * N04
        n3 = N01 * N02 * N04
        N4 = N01 * N02 * N03
        D12 = TR1 - TR2
        D13 = TR1 - TR3
        D14 = TR1 - TR4
        D23 = TR2 - TR3
        D24 = TR2 - TR4
        D34 = TR3 - TR4
        D1 = D12 * D13 * D14
        D2 = -D12 * D23 * D24
        D3 = D13 * D23 * D34
        D4 = -D14 * D24 * D34
        P1 = N1 / D1
        P2 = n2 / D2
        P3 = n3 / D3
        P4 = N4 / D4
        ':
        ZVSAT = P1 * ZVSAT1 + P2 * ZVSAT2 + P3 * ZVSAT3 + P4 * ZVSAT4
        ':
        Exit Sub

ErrorHandler:
        Select Case x
        Case 3
            Exit Sub

        Case 4
            Resume         'Prompt user with dialog box to re-enter data

        Case 5
            Resume Next    'Program does its own error handling and execution can
            'be continued fromthe next statement.

        End Select

    End Sub

    Friend Sub AFTInitialize(ByVal LocalIR As Integer, ByVal IsLDB As Boolean)
        IR = LocalIR

        'clear bulk properties
        TMAX = 0
        TMIN = 0
        TC = 0
        PMAX = 0
        PMIN = 0
        PC = 0
        ' A quality of -1 lies outside 0..1. Until AFTSetQuality supplies a real quality, the
        ' phase query decides by comparing P with PSat.
        Quality = -1
        If IsLDB Then
            ICAT = 14
            JSAT2 = 1
            Call CONTROL_CP()
        Else
            ICAT = 0
            Call CONTROL_CP()
            ' ZEROPOINT divides by TC and PC, which were zeroed above, so it must stay after
            ' CONTROL_CP. The IsLDB path does not call it.
            ZEROPOINT()
        End If

    End Sub

    ''' <summary>
    ''' Sets up the mixture of NumComponents fluids, ComponentIRs(1 To NumComponents), in the fractions
    ''' Fractions(1 To NumComponents) on the basis Basis (1 mass, 2 mole): the mixing rules give the
    ''' mixture's constants and property tables, which the property calls then use.
    ''' </summary>
    Friend Sub AFTInitializeMixture(ByVal NumComponents As Integer, ByVal ComponentIRs() As Integer, ByVal Fractions() As Single, ByVal Basis As Integer)
        'Get Number of components/convert to IMAX
        If ITRAP = 1 Then On Error GoTo ErrorHandler
        Dim i As Integer

        'clear bulk properties
        TMAX = 0
        TMIN = 0
        TC = 0
        PMAX = 0
        PMIN = 0
        PC = 0
        Quality = -1

        'clear all mixture properties
        For i = 1 To 2
            PERTOT(i) = 0
            For j As Integer = 1 To 10
                PER(i, j) = 0
            Next
        Next


        NumComponentsInMixture = NumComponents

        For i = 1 To NumComponentsInMixture
            IRS(i) = ComponentIRs(i)
            ' Both rows get the same fraction. Which basis that value is on is kept in IWT.
            PER(1, i) = Fractions(i)
            PER(2, i) = Fractions(i)
        Next i
        IMAX = NumComponentsInMixture
        'Save basis of mixture
        IWT = Basis

        Call MixCalcREAD()
        '************************************************************************************
        Call MixCalcMOLE()
        '************************************************************************************
        Call MixCalcLKCRIT()
        '************************************************************************************
        Call MixCalcLIMITS()
        '************************************************************************************
        Call MixCalcVAPPROPCALC()
        '************************************************************************************
        If IMXLIQ = 1 Then
            Call MixCalcTABSETUP()
            Call MixCalcLIQPROPCALC()
            Call AFTSyncMixtureProperty()
        End If

        ' ZEROPOINT runs last, after every mixture step has set the module fields it reads.
        PROPREAD(True)
        Call ZEROPOINT()
        Exit Sub

ErrorHandler:
        Select Case x

        Case 3
            Exit Sub

        Case 4
            Resume         'Prompt user with dialog box to re-enter data

        Case 5
            Resume Next    'Program does its own error handling and execution can
            'be continued fromthe next statement.

        End Select

    End Sub

    Friend Function AFTGetPropertyResults(ByVal propertyType As Integer, Optional ByVal Phase As Integer = 0, Optional ByVal IsLDB As Boolean = False) As Single
        ' -999 is returned for any property code not listed below and for any Phase that an inner
        ' Select does not match.
        Dim answer As Single = -999
        Select Case propertyType
            Case 11  'phase
                If IsLDB Then
                    answer = 3 'homogeneous
                    GoTo FoundAnswer
                End If
                ' PSat is recomputed only here. The vapour pressure query (23) reports whatever
                ' PSat was left by the last call that set it.
                Call PSATCALC()
                If T < TC And P < PC Then
                    ' With a quality in 0..1, the result is 0 at or below 1E-7, 1 at or above
                    ' 0.9999999, and 2 in between.
                    If Quality >= 0 And Quality <= 1 Then
                        If Quality <= 1 * 10 ^ -07 Then
                            answer = 0
                        Else
                            If Quality >= 0.9999999 Then
                                answer = 1
                            Else
                                answer = 2
                            End If
                        End If
                    Else
                        ' When P exactly equals PSat and there is no valid quality, neither branch
                        ' matches and -999 is returned.
                        If P < PSat Then
                            answer = 4
                        Else
                            If P > PSat Then
                                answer = 3
                            End If
                        End If
                    End If
                Else
                    ' Outside the subcritical box: T at or above TC with P at or below PC gives 6,
                    ' T at or below TC with P at or above PC gives 5, and anything else gives -3.
                    If T >= TC And P <= PC Then
                        answer = 6
                    Else
                        If T <= TC And P >= PC Then
                            answer = 5
                        Else
                            answer = -3
                        End If
                    End If
                End If
            Case 1  'Pressure
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                ' This converts pascals to psi.
                answer = P * 0.0001450377
            Case 2  'temperature
                ' This converts kelvin to degrees Rankine, so 300 gives 540.
                answer = (T * 1.8)
            Case 4  'specific volume
                If IsLDB Then
                    answer = (1 / LV) * 0.06242796548856326
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = (1 / LV) * 0.06242796548856326
                    Case 1, 4, 6
                        answer = (1 / VV) * 0.06242796548856326
                    Case -3
                        answer = (1 / VV) * 0.06242796548856326
                    Case 2
                        ' Two-phase values blend linearly by quality as L - Quality*(L - V).
                        ' Quality 0.25 gives 0.75·L + 0.25·V. This line returns the reciprocal of
                        ' the Case 2 density answer.
                        answer = (1 / ((LV - Quality * (LV - VV)) / 0.06242796548856326))
                End Select
            Case 5  'density
                If IsLDB Then
                    answer = LV / 0.06242796548856326
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = LV / 0.06242796548856326
                    Case 1, 4, 6
                        answer = VV / 0.06242796548856326
                    Case -3
                        answer = (VV) / 0.06242796548856326
                    Case 2  'two phases at equilibrium
                        answer = ((LV - Quality * (LV - VV)) / 0.06242796548856326)
                End Select
            Case 3  'enthalpy
                If IsLDB Then
                    answer = LH * 0.0004302144629716736
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = LH * 0.0004302144629716736
                    Case 1, 4, 6
                        answer = VH * 0.0004302144629716736
                    Case -3
                        answer = (VH) * 0.0004302144629716736
                    Case 2
                        answer = (LH - Quality * (LH - VH)) * 0.0004302144629716736
                End Select
            Case 7  'internal energy
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = LU * 0.0004302144629716736
                    Case 1, 4, 6
                        answer = VU * 0.0004302144629716736
                    Case -3
                        answer = (VU) * 0.0004302144629716736
                    Case 2
                        answer = (LU - Quality * (LU - VU)) * 0.0004302144629716736
                End Select
            Case 6  'entropy
                If IsLDB Then
                    answer = LS * 0.0002390080349842631
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = LS * 0.0002390080349842631
                    Case 1, 4, 6
                        answer = VS * 0.0002390080349842631
                    Case -3
                        answer = (VS) * 0.0002390080349842631
                    Case 2
                        answer = (LS - Quality * (LS - VS)) * 0.0002390080349842631
                End Select
            Case 8  'mass fraction vaporized
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = 0
                    Case 1, 4, 6
                        answer = 100
                    Case -3
                        answer = GetSpecialOutputFlags(3, False)
                    Case 2
                        answer = Quality * 100
                End Select

            Case 23  'vapor pressure
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 1, 2, 3, 4, 6
                        answer = PSat * 0.0001450377
                    Case -3, 5
                        answer = GetSpecialOutputFlags(3, False)
                End Select
            Case 19  'compressibility
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 2, 3, 5
                        answer = Z
                    Case -3, 1, 4, 6
                        answer = Z
                End Select
            Case 14  'specific heat
                If IsLDB Then
                    answer = CP * 0.0002390080349842631
                    If CP = 0 And LCP > 0 Then
                        answer = LCP * 0.0002390080349842631
                    End If
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = LCP * 0.0002390080349842631
                    Case 1, 4, 6
                        answer = VCP * 0.0002390080349842631
                    Case -3
                        answer = VCP * 0.0002390080349842631
                    Case 2
                        answer = (LCP - Quality * (LCP - VCP)) * 0.0002390080349842631
                End Select
            Case 15  'specific heat cv
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = LCV * 0.0002390080349842631
                    Case 1, 4, 6
                        answer = VCV * 0.0002390080349842631
                    Case -3
                        answer = VCV * 0.0002390080349842631
                    Case 2
                        answer = (LCV - Quality * (LCV - VCV)) * 0.0002390080349842631
                End Select
            Case 13  'viscosity
                If IsLDB Then
                    answer = LMU * 0.6719690688969898
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = LMU * 0.6719690688969898
                    Case 1, 4, 6
                        answer = VMU * 0.6719690688969898
                    Case -3
                        ' If VMU is not positive, the liquid value is used instead. If neither is
                        ' positive, the answer stays -999.
                        If VMU > 0 Then
                            answer = VMU * 0.6719690688969898
                        Else
                            If LMU > 0 Then
                                answer = LMU * 0.6719690688969898
                            End If
                        End If
                    Case 2
                        answer = (LMU - Quality * (LMU - VMU)) * 0.6719690688969898
                End Select
            Case 12  'thermal conductivity
                If IsLDB Then
                    answer = LK * 0.5781760768583655
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = LK * 0.5781760768583655
                    Case 1, 4, 6
                        answer = VK * 0.5781760768583655
                    Case -3
                        If VK > 0 Then
                            answer = VK * 0.5781760768583655
                        Else
                            If LK > 0 Then
                                answer = LK * 0.5781760768583655
                            End If
                        End If
                    Case 2
                        answer = (LK - Quality * (LK - VK)) * 0.5781760768583655
                End Select
            Case 16  'sonic velocity
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 2
                        answer = GetSpecialOutputFlags(3, False)
                    Case Else
                        ' This converts metres per second to feet per second.
                        answer = SonicVelocity * 3.28084
                End Select
            Case 17  'gamma
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 2, 3, 5
                        answer = GammaCoefficient
                    Case -3, 1, 4, 6
                        answer = GammaCoefficient
                End Select
            Case 21  'bulk modulus
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 2

                        answer = GetSpecialOutputFlags(3, False)
                    Case Else
                        answer = BulkModulus * 0.0001450377
                End Select
            Case 27  'specific gravity
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = SG * 1000.0
                    Case -3, 1, 4, 6
                        answer = GetSpecialOutputFlags(3, False)
                    Case 2
                        answer = GetSpecialOutputFlags(3, False)
                End Select
            Case 28  'bulk expansivity
                If IsLDB Then
                    answer = LBE / 1.8
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = LBE / 1.8
                    Case 1, 4, 6
                        answer = VBE / 1.8
                    Case -3
                        answer = VBE / 1.8
                    Case 2
                        answer = (LBE - Quality * (LBE - VBE)) / 1.8
                End Select
            Case 18  'prandtl number
                If IsLDB Then
                    ' A zero LK or VK makes this Single division give Infinity or NaN rather than
                    ' raise an exception.
                    answer = LMU * LCP / LK
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = LMU * LCP / LK
                    Case 1, 4, 6
                        answer = VMU * VCP / VK
                    Case -3
                        answer = VMU * VCP / VK
                    Case 2
                        ' This blends the two Prandtl numbers, not the underlying properties.
                        answer = (LMU * LCP / LK) - Quality * ((LMU * LCP / LK) - (VMU * VCP / VK))
                End Select
            Case 29  'molecular wt
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                answer = MW
            Case 30  'critical pressure
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                answer = (PC) * 0.0001450377
            Case 31  'critical temperature
                ' This is answered even when IsLDB is set, unlike the other constants.
                answer = (TC) * 1.8
            Case 20  'surface tension
                If IsLDB Then
                    answer = LMU * LV * 1000000.0
                    GoTo FoundAnswer
                End If
                Select Case Phase
                    Case 0, 3, 5
                        answer = LMU * LV * 1000000.0
                    Case 1, 4, 6
                        answer = VMU * VV * 1000000.0
                    Case -3
                        answer = VMU * VV * 1000000.0
                    Case 2
                        answer = (LMU * LV - Quality * (LMU * LV - VMU * VV)) * 1000000.0
                End Select
            Case 26 'degrees of superheat
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                Call TSATCALC()
                Select Case Phase
                    Case 0, 1, 2, 3, 4, 5
                        answer = (T - TSat) * 1.8
                    Case -3, 6
                        answer = GetSpecialOutputFlags(3, False)
                End Select
            Case 22 'saturation temperature
                If IsLDB Then
                    answer = GetSpecialOutputFlags(3, False)
                    GoTo FoundAnswer
                End If
                Call TSATCALC()
                Select Case Phase
                    Case 0, 1, 2, 3, 4, 5
                        answer = (TSat) * 1.8
                    Case -3, 6
                        answer = GetSpecialOutputFlags(3, False)
                End Select

        End Select
FoundAnswer:
        Return answer
    End Function

    ''' <summary>
    ''' The parameter x hides the module-level x that the error handlers read. Only Quality changes
    ''' here.
    ''' </summary>
    Public Sub AFTSetQuality(ByVal x As Single)
        Quality = x
    End Sub




End Module
