Option Compare Text
Option Explicit On

''' <summary>
''' The steady solver's pipe law, by the Solution Control's solution method (PipeMethod). One
''' routine, PipeState, gives a pipe's solution at a flow from the stagnation state at its inlet
''' end; ElementFlow finds a pipe's flow with it (PipeFlow), the energy balance takes its outlet
''' temperature (ElemOutletT) and StoreResults its results. The march methods march the gas down
''' the pipe in length or Mach number steps (mass, momentum with friction, the fittings' loss spread
''' along the pipe and the weight of the gas, energy with the pipe's heat transfer model); Lumped
''' Adiabatic takes the pipe as one adiabatic (Fanno) piece and Lumped Isothermal as one piece of
''' isothermal flow. A flow the pipe cannot pass chokes it: it passes its sonic flow.
''' </summary>
Partial Module SolveMod

    ''' <summary>
    ''' The pipe law of the run, the Solution Control's method (SolutionData.SolutionMethod): 2 Mach
    ''' number march, 3 length march, 4 Mach number march with length limits, 5 length march with
    ''' Mach number limits, 6 lumped adiabatic, 7 lumped isothermal.
    ''' </summary>
    Private PipeMethod As Integer = 5

    ''' <summary>A pipe's solution at one flow (PipeState), in solver units.</summary>
    Private Structure PipeStateInfo
        Dim P0Out As Double 'stagnation pressure at the outlet end, psia
        Dim T0Out As Double 'stagnation temperature at the outlet end, deg. R
        Dim PIn, POut As Double 'static pressures at the inlet and outlet ends, psia
        Dim TIn, TOut As Double 'static temperatures, deg. R
        Dim MIn, MOut As Double 'Mach numbers
        Dim Ff As Double 'friction factor at the inlet
        Dim Q As Double 'heat rate into the gas, Btu/sec
        Dim HConv, UTot As Double 'interior convection and overall coefficients at the inlet, Btu/hr-ft2-R of the inner wall area
        Dim TLayer(,) As Double '(i, s) the temperatures of the resistance grid at the inlet (s 1) and outlet (2), deg. R: 0 the gas, i outside the i-th resistance in the pipe's order (HTResistanceOrder; 1 the inner wall, 5 the outer-most surface)
    End Structure

    ''' <summary>What one step of a march holds constant.</summary>
    Private Structure MarchStepInfo
        Dim Gamma As Double 'ratio of specific heats
        Dim Rz As Double 'Z R of the gas, ft-lbf/lbm-R (a real gas's: of the last point MarchP found)
        Dim Iso As Boolean 'isothermal flow: the static temperature stays TIso
        Dim TIso As Double
        Dim Pipe As Integer 'the pipe, whose friction factor PipeFf gives at each point
        Dim Mdot As Double 'lbm/sec
        Dim G As Double 'mdot / A, lbm/sec-ft2
        Dim D As Double 'ft
        Dim KDL As Double 'its fittings' K D / L, spread along it
        Dim GDz As Double 'g/gc dz/dx, lbf/lbm, the pipe's mean (PipeBodyForce / L)
        Dim GDzX As Double 'its change along the pipe, per ft, about its mean at the middle, XMid (a rotation's)
        Dim XMid As Double 'ft
        Dim QConst As Double 'heat into the gas besides the ambient's, Btu/sec per ft
        Dim UA As Double 'conductance to the ambient, Btu/sec-R per ft
        Dim TAmb As Double 'deg. R
        Dim MCp As Double 'mdot cp, Btu/sec-R
        Dim Real As Boolean 'a real gas (RealGas), of the Z R (GasRz) and enthalpy (FluidEnthalpy) of each point's state
        Dim Start() As Double 'the last step's start (X, M2, T0) and its slopes (N0, NT, Den), which the steps from it share (MarchStep)
    End Structure

    ''' <summary>
    ''' Flow (lbm/sec, not negative) through pipe p from its end at the stagnation state P0Up
    ''' (psia), T0Up (deg. R) to its other end at PDown (psia), Reverse when that is against the
    ''' pipe's direction: the flow at which its solution (PipeState) reaches PDown, by regula falsi
    ''' (Illinois) and bisection from Guess (the regula falsi's bracket to 1E-7 of the flow, above
    ''' the noise of a steam pipe's outlet pressure, the bisection's to 1E-12); or, when the
    ''' largest flow the pipe passes still reaches PDown with pressure to spare, that flow
    ''' (Choked), unless the pipe spares as much at half that flow as at a quarter: it loses no
    ''' pressure with flow and passes CV_CONDUCTANCE times its spare when that is less.
    ''' </summary>
    Private Function PipeFlow(ByVal p As Integer, ByVal P0Up As Double, ByVal T0Up As Double, ByVal PDown As Double, ByVal Reverse As Boolean, ByVal Guess As Double, ByRef Choked As Boolean) As Double
        Dim S As PipeStateInfo
        Dim M, Gm, MLo, GLo, MHi, GHi As Double
        Dim Stp As Double = 0.0001
        Dim HiPasses As Boolean
        Dim Side As Integer

        M = Guess
        If M <= 0 Then M = Math.Max(0.1 * PipeObj(p).Area(diaChangeEnum.diaSolverReduced) * Math.Sqrt(2 * FluidDensity(P0Up, T0Up) * GC * Math.Abs(P0Up - PDown) * 144), 0.000001)
        Choked = False
        For i As Integer = 1 To 300
            If PipeState(p, M, P0Up, T0Up, Reverse, S) Then
                Gm = S.P0Out - PDown
                If Gm = 0 Then Return M
                If Gm > 0 Then
                    MLo = M : GLo = Gm
                    If Side = 1 Then GHi = GHi / 2
                    Side = 1
                Else
                    MHi = M : GHi = Gm : HiPasses = True
                    If Side = 2 Then GLo = GLo / 2
                    Side = 2
                End If
            Else
                MHi = M : HiPasses = False
            End If
            If MHi > 0 AndAlso MHi - MLo <= If(HiPasses, 0.0000001, 0.000000000001) * MHi Then Exit For
            If MHi = 0 Then
                M = M * (1 + Stp) : Stp = 4 * Stp
            ElseIf MLo = 0 Then
                If MHi < 1.0E-20 Then Return 0
                M = M / (1 + Stp) : Stp = 4 * Stp
            ElseIf HiPasses Then
                M = MLo + (MHi - MLo) * GLo / (GLo - GHi)
            Else
                M = (MLo + MHi) / 2
            End If
        Next i
        If HiPasses Then Return MLo + (MHi - MLo) * GLo / (GLo - GHi)
        'a pipe that keeps its outlet pressure at every flow (no friction or fittings) is a steep line about it below that flow, as a lossless valve
        If PipeState(p, MLo / 4, P0Up, T0Up, Reverse, S) AndAlso CV_CONDUCTANCE * (S.P0Out - PDown) < MLo Then
            Gm = S.P0Out - PDown
            If PipeState(p, MLo / 2, P0Up, T0Up, Reverse, S) AndAlso S.P0Out - PDown >= Gm - 0.000000001 * P0Up Then Return CV_CONDUCTANCE * Gm
        End If
        Choked = True
        Return MLo
    End Function

    ''' <summary>
    ''' Solution of pipe p at the flow Mdot (lbm/sec, above 0) entering it from the stagnation state
    ''' P0In (psia), T0In (deg. R), Reverse when against the pipe's direction; False when the pipe
    ''' does not pass that flow (it would choke before its end). Lumped Isothermal: the isothermal
    ''' law between its ends' stagnation pressures (IsothermalLaw). Lumped Adiabatic: Fanno flow in
    ''' one piece, with the friction factor of its inlet and its fittings' K added to f L/D,
    '''   f L/D + K = F(M1) - F(M2),  F(M) = (1 - M^2)/(k M^2) + (k + 1)/(2k) ln((k + 1) M^2 / (2 + (k - 1) M^2)),
    ''' and the weight of the gas at the mean of its ends' densities. The marches (MarchSlopes) from
    ''' the inlet's Mach number (InletMach): in steps of the length segments (LengthSegments per
    ''' pipe, or steps of that length in LengthSegmentUnits; the Length March's halved within them
    ''' to its accuracy, and so the others' that fail where the Mach number falls), the Mach number
    ''' methods in steps of the Mach number increment (MachSize) where it rises, each within the
    ''' other's limit as the method names; the friction factor at each point's Reynolds number
    ''' (PipeFf), each step's heat transfer at its start (PipeHeat). An isothermal pipe (heat
    ''' transfer model 1) is marched in isothermal flow at its ambient temperature. WithLayers also
    ''' gives the temperatures of the resistance grid.
    ''' </summary>
    Private Function PipeState(ByVal p As Integer, ByVal Mdot As Double, ByVal P0In As Double, ByVal T0In As Double, ByVal Reverse As Boolean, ByRef S As PipeStateInfo, Optional ByVal WithLayers As Boolean = False) As Boolean
        Dim C As MarchStepInfo
        Dim D, A, L, K, X, XLim, SegLen, MSize, M2, M2Lim, M2To, T0, Pst, H, N0, NT, Den, Psi, F1, Lo, Hi As Double
        Dim X1, M21, T01, XA, M2A, T0A, XH, M2H, T0H, HSub, Mom As Double
        Dim Ok, OkHalf, Relaxed As Boolean

        S = New PipeStateInfo
        With PipeObj(p)
            D = .IDFeet(diaChangeEnum.diaSolverReduced)
            A = .Area(diaChangeEnum.diaSolverReduced)
            L = .LengthTotalFeet
            C.GDz = PipeBodyForce(p, C.GDzX) / L * If(Reverse, -1, 1)
            C.XMid = L / 2
        End With
        If D <= 0 Or A <= 0 Or L <= 0 Or Mdot <= 0 Then Return False
        K = If(PipeElem(p) > 0, ElemK(PipeElem(p)), 0)
        C.Gamma = FluidGamma
        C.Rz = GasRz(P0In, T0In)
        C.MCp = Mdot * GasCp()
        If PipeMethod = 7 Or (PipeMethod <= 5 And PipeObj(p).HeatTransferModel = 1) Then
            C.Iso = True
            C.TIso = PipeObj(p).IsothermalTemperatureDegR
            If C.TIso <= 0 Then C.TIso = T0In
        End If
        If PipeMethod = 7 Then Return IsothermalLaw(p, Mdot, P0In, T0In, K, C, S)
        C.Real = Not C.Iso AndAlso PipeMethod <= 5 AndAlso RealGas(P0In, T0In)

        S.MIn = InletMach(Mdot / A, P0In, T0In, C)
        If S.MIn < 0 Then Return False
        M2 = S.MIn * S.MIn
        Psi = 1 + (C.Gamma - 1) / 2 * M2
        T0 = If(C.Iso, C.TIso * Psi, T0In)
        Pst = P0In / Psi ^ (C.Gamma / (C.Gamma - 1))
        S.TIn = T0 / Psi
        S.PIn = Pst
        If C.Real Then
            'a real gas enters at its stagnation enthalpy less its kinetic energy, V^2 = k Z R T gc M^2
            S.TIn = EnthalpyT(Pst, FluidEnthalpy(P0In, T0In) - C.Gamma * GasRz(Pst, S.TIn) * S.TIn * M2 / (2 * FT_LBF_PER_BTU), S.TIn)
            T0 = S.TIn * Psi
        End If
        S.Ff = PipeFf(p, Mdot, S.TIn, Pst)
        C.Pipe = p : C.Mdot = Mdot : C.G = Mdot / A : C.D = D : C.KDL = K * D / L

        If PipeMethod = 6 Then
            F1 = Fanno(M2, C.Gamma) - S.Ff * L / D - K
            If F1 < 0 Then Return False
            Lo = M2 : Hi = 1
            For i As Integer = 1 To 60
                M2 = (Lo + Hi) / 2
                If Fanno(M2, C.Gamma) > F1 Then Lo = M2 Else Hi = M2
            Next i
            Pst = S.PIn * S.MIn / Math.Sqrt(M2) * Math.Sqrt(Psi / (1 + (C.Gamma - 1) / 2 * M2))
            Pst = Pst - (FluidDensity(S.PIn, S.TIn) + FluidDensity(Pst, T0 / (1 + (C.Gamma - 1) / 2 * M2))) / 2 * C.GDz * L / 144
        Else
            Call PipeHeat(p, Mdot, T0, S.TIn, Pst, S.Ff, C, S, 1, WithLayers)
            M2Lim = If(C.Iso, 1 / C.Gamma, 1)
            MSize = If(SolutionData.MachSize > 0, SolutionData.MachSize, 0.01)
            If UnitsExist(SolutionData.LengthSegmentUnits) Then
                SegLen = L / Math.Max(1, Math.Ceiling(L / (SolutionData.LengthSegments * Convert_To_Feet(SolutionData.LengthSegmentUnits))))
            Else
                SegLen = L / Math.Max(1, Math.Round(SolutionData.LengthSegments))
            End If
            If PipeMethod = 2 Then SegLen = L
            X = 0 : XLim = 0 : HSub = SegLen
            Do While X < L * (1 - 0.000000000001)
                If PipeMethod = 4 Then XLim = X
                If X >= XLim * (1 - 0.000000000001) Then XLim = Math.Min(XLim + SegLen, L)
                If X > 0 AndAlso PipeObj(p).HeatTransferModel <> 0 Then
                    Pst = MarchP(C, M2, T0)
                    H = If(C.Iso, C.TIso, T0 / (1 + (C.Gamma - 1) / 2 * M2))
                    Call PipeHeat(p, Mdot, T0, H, Pst, PipeFf(p, Mdot, H, Pst), C, S, 0, False)
                End If
                'a step with heat transfer to the ambient spans at most a quarter of the length that
                'brings the gas 1 - 1/e of the way to the ambient's temperature, mdot cp / UA; where
                'that is under 1E-3 of the pipe (a flow near none) the steps take no heat: the first
                'spans that length at the gas's temperature, and the next begin where the exact
                'solution ends, T0 = TAmb + QConst / UA (its distance from it falls as exp(-UA x /
                '(mdot cp)), whose mean is that length), at the momentum P (1 + k M^2) the gas had
                '(Rayleigh flow)
                If C.UA > 0 AndAlso C.MCp < 0.001 * C.UA * L Then
                    If Relaxed Then
                        Try
                            Mom = MarchP(C, M2, T0) * (1 + C.Gamma * M2)
                            T0 = C.TAmb + C.QConst / C.UA
                            For i As Integer = 1 To 20
                                M2 = M2 * (MarchP(C, M2, T0) * (1 + C.Gamma * M2) / Mom) ^ 2
                            Next i
                        Catch ex As ApplicationException When C.Real
                            'past the real gas's properties (as the steam tables'), as a march step that reaches them
                            Return False
                        End Try
                    Else
                        XLim = Math.Min(XLim, X + C.MCp / C.UA)
                    End If
                    Relaxed = True
                    C.UA = 0 : C.QConst = 0
                ElseIf C.UA > 0 Then
                    XLim = Math.Min(XLim, X + C.MCp / C.UA / 4)
                End If
                Call MarchSlopes(C, X, M2, T0, N0, NT, Den)
                If Den <= 0 Then Return False
                H = XLim - X
                X1 = X : M21 = M2 : T01 = T0
                Hi = 0
                If PipeMethod <> 3 AndAlso N0 > 0 AndAlso (PipeMethod <> 5 Or Math.Sqrt(M2 + N0 / Den * H) - Math.Sqrt(M2) > MSize) Then
                    'a Mach number step (the sonic point before the pipe's end chokes it); where the
                    'length limit comes first, the step in M^2 that ends at it (by bisection below)
                    M2To = Math.Min((Math.Sqrt(M2) + MSize) ^ 2, M2Lim)
                    If MarchStep(C, True, M2To - M2, X, M2, T0) Then
                        If X <= XLim Then
                            If M2To >= M2Lim And X < L * (1 - 0.000000000001) Then Return False
                            Continue Do
                        End If
                        Hi = M2To - M21
                    End If
                End If
                If Hi = 0 AndAlso PipeMethod <> 3 AndAlso MarchStep(C, False, H, X, M2, T0) Then Continue Do
                If PipeMethod = 3 OrElse (Hi = 0 AndAlso N0 <= 0) Then
                    'the Length March's steps in a segment, and the other marches' length step that fails
                    'where the Mach number falls (too long for a strong heat transfer, not the sonic
                    'point): each halved until it agrees with two of half its length (to 1E-7 in M^2 and 1E-6 of T0,
                    'above the noise of the steam tables' single-precision values),
                    'which it takes; a step past 1E-9 of the pipe that reaches no agreement meets the
                    'sonic point before the pipe's end: it chokes
                    H = Math.Min(H, HSub)
                    XA = X1 : M2A = M21 : T0A = T01
                    Ok = MarchStep(C, False, H, XA, M2A, T0A)
                    Do
                        X = X1 : M2 = M21 : T0 = T01
                        OkHalf = MarchStep(C, False, H / 2, X, M2, T0)
                        XH = X : M2H = M2 : T0H = T0
                        If Ok AndAlso OkHalf AndAlso MarchStep(C, False, H / 2, X, M2, T0) AndAlso Math.Abs(M2 - M2A) <= 0.0000001 AndAlso Math.Abs(T0 - T0A) <= 0.000001 * T0 Then Exit Do
                        If H < 0.000000001 * L Then Return False
                        'the half step is the next try's whole step
                        H = H / 2 : Ok = OkHalf : XA = XH : M2A = M2H : T0A = T0H
                    Loop
                    HSub = 2 * H
                    Continue Do
                End If
                'near the sonic point: the step in M^2 that ends at the length limit (to 1E-9 of it)
                If Hi = 0 Then Hi = M2Lim - M21
                Lo = 0
                For i As Integer = 1 To 60
                    X = X1 : M2 = M21 : T0 = T01
                    If MarchStep(C, True, (Lo + Hi) / 2, X, M2, T0) AndAlso X <= XLim Then Lo = (Lo + Hi) / 2 Else Hi = (Lo + Hi) / 2
                    If Hi - Lo <= 0.000000001 * Hi Then Exit For
                Next i
                X = X1 : M2 = M21 : T0 = T01
                If Not MarchStep(C, True, Lo, X, M2, T0) Then Return False
                X = XLim
            Loop
            If M2 > M2Lim Then Return False
            Pst = MarchP(C, M2, T0)
        End If

        Psi = 1 + (C.Gamma - 1) / 2 * M2
        S.MOut = Math.Sqrt(M2)
        S.TOut = If(C.Iso, C.TIso, T0 / Psi)
        S.POut = Pst
        S.T0Out = If(C.Iso, C.TIso * Psi, T0)
        S.P0Out = Pst * Psi ^ (C.Gamma / (C.Gamma - 1))
        If C.Real Then S.T0Out = EnthalpyT(S.P0Out, FluidEnthalpy(Pst, S.TOut) + C.Gamma * GasRz(Pst, S.TOut) * S.TOut * M2 / (2 * FT_LBF_PER_BTU), S.T0Out)
        'the heat into the gas, the rise of its stagnation enthalpy; none where the march takes none (adiabatic), whatever its residue
        S.Q = If(C.Iso OrElse Relaxed OrElse C.UA <> 0 OrElse C.QConst <> 0, Mdot * (FluidEnthalpy(S.P0Out, S.T0Out) - FluidEnthalpy(P0In, T0In)), 0)
        If WithLayers And PipeMethod <= 5 Then Call PipeHeat(p, Mdot, S.T0Out, S.TOut, S.POut, PipeFf(p, Mdot, S.TOut, S.POut), C, S, 2, True)
        Return True
    End Function

    ''' <summary>
    ''' Lumped Isothermal: pipe p in one piece at the temperature C.TIso, between the stagnation
    ''' pressures of its ends (P1 = P0In, P2), by the isothermal law
    '''   P1^2 - P2^2 - 2 Pm rho g/gc dz = G^2 Pm / (rho gc) (f L/D + K + 2 ln(P1/P2)),  G = mdot / A,
    ''' with rho the density at the mean pressure Pm and f of the flow at P1, for P2 by bisection
    ''' from its largest flow, P2^2 = G^2 Pm / (rho gc) (exit Mach number 1/sqrt(k)); False when the
    ''' flow is more. The law's P1 and P2 are also the static pressures of the ends, at TIso.
    ''' </summary>
    Private Function IsothermalLaw(ByVal p As Integer, ByVal Mdot As Double, ByVal P0In As Double, ByVal T0In As Double, ByVal K As Double, ByRef C As MarchStepInfo, ByRef S As PipeStateInfo) As Boolean
        Dim A As Double = PipeObj(p).Area(diaChangeEnum.diaSolverReduced)
        Dim FLD As Double
        Dim P1 As Double = P0In * 144
        Dim DzL As Double = C.GDz * PipeObj(p).LengthTotalFeet
        Dim TIso As Double = C.TIso
        Dim Lo, Hi As Double
        Dim Law As Func(Of Double, Double) = Function(P2 As Double)
                                                  Dim Pm As Double = (P1 + P2) / 2
                                                  Dim Rm As Double = FluidDensity(Pm / 144, TIso)
                                                  Return P1 * P1 - P2 * P2 - 2 * Pm * Rm * DzL - (Mdot / A) ^ 2 * Pm / (Rm * GC) * (FLD + 2 * Math.Log(P1 / P2))
                                              End Function

        S.Ff = PipeFf(p, Mdot, C.TIso, P0In)
        FLD = S.Ff * PipeObj(p).LengthTotalFeet / PipeObj(p).IDFeet(diaChangeEnum.diaSolverReduced) + K
        Lo = Mdot / A * Math.Sqrt(P1 / (FluidDensity(P0In, C.TIso) * GC))
        If Lo >= P1 OrElse Law(Lo) < 0 Then Return False
        Hi = P1
        Do While Law(Hi) > 0
            Hi = 2 * Hi
        Loop
        For i As Integer = 1 To 60
            If Law((Lo + Hi) / 2) > 0 Then Lo = (Lo + Hi) / 2 Else Hi = (Lo + Hi) / 2
        Next i
        S.P0Out = (Lo + Hi) / 2 / 144
        S.T0Out = C.TIso
        S.Q = C.MCp * (C.TIso - T0In)
        S.PIn = P0In : S.TIn = C.TIso : S.MIn = Mdot / A / Math.Sqrt(C.Gamma * P1 * GC * FluidDensity(P0In, C.TIso))
        S.POut = S.P0Out : S.TOut = C.TIso : S.MOut = Mdot / A / Math.Sqrt(C.Gamma * S.P0Out * 144 * GC * FluidDensity(S.P0Out, C.TIso))
        Return True
    End Function

    ''' <summary>
    ''' Mach number at which the flow G = mdot / A (lbm/sec-ft2) leaves the stagnation state P0
    ''' (psia), T0 (deg. R) into a pipe, G = P0 M sqrt(k gc / (Z R T)) / psi^(k/(k-1)), psi = 1 +
    ''' (k - 1)/2 M^2, with the static temperature T = T0 / psi (in isothermal flow TIso), by
    ''' Newton's method from below; -1 when G is more than passes at the sonic point (M 1, in
    ''' isothermal flow 1/sqrt(k)).
    ''' </summary>
    Private Function InletMach(ByVal G As Double, ByVal P0 As Double, ByVal T0 As Double, ByRef C As MarchStepInfo) As Double
        Dim K As Double = C.Gamma
        Dim E As Double = If(C.Iso, K / (K - 1), (K + 1) / (2 * (K - 1)))
        Dim B As Double = P0 * 144 * Math.Sqrt(K * GC / (C.Rz * If(C.Iso, C.TIso, T0)))
        Dim M As Double = If(C.Iso, 1 / Math.Sqrt(K), 1)
        Dim Psi, dM As Double

        If G >= B * M * (1 + (K - 1) / 2 * M * M) ^ -E Then Return -1
        M = G / B
        For i As Integer = 1 To 50
            Psi = 1 + (K - 1) / 2 * M * M
            dM = (B * M * Psi ^ -E - G) / (B * Psi ^ -E * (1 - E * (K - 1) * M * M / Psi))
            M = M - dM
            If Math.Abs(dM) < 0.000000000000001 Then Exit For
        Next i
        Return M
    End Function

    ''' <summary>
    ''' Work of the body force against the gas along pipe p from its end 1 to its end 2, ft-lbf/lbm:
    ''' (g/gc) (z2 - z1) with the System Properties' gravity; with its rotational acceleration (the
    ''' elevations the radii r from the rotation centerline, rotation rpm in its gravity entry,
    ''' gravity ignored) that of the centrifugal field, whose pressure gradient is rho omega^2 r dr,
    ''' -omega^2 (r2^2 - r1^2) / (2 gc). Change is the change per ft along the pipe of its gradient
    ''' (-omega^2 / gc ((r2 - r1) / L)^2, r linear along the pipe; 0 with gravity).
    ''' </summary>
    Private Function PipeBodyForce(ByVal p As Integer, Optional ByRef Change As Double = 0) As Double
        Dim W2 As Double = (SystemData.Gravity * Math.PI / 30) ^ 2
        With PipeObj(p)
            Change = 0
            If SystemData.AccelerationSource <> 1 Then Return G / GC * (.PipeElevationFeet(2) - .PipeElevationFeet(1))
            Change = -W2 / GC * ((.PipeElevationFeet(2) - .PipeElevationFeet(1)) / .LengthTotalFeet) ^ 2
            Return -W2 * (.PipeElevationFeet(2) ^ 2 - .PipeElevationFeet(1) ^ 2) / (2 * GC)
        End With
    End Function

    ''' <summary>Fanno's f L*/D at M^2 = M2 for the ratio of specific heats K.</summary>
    Private Function Fanno(ByVal M2 As Double, ByVal K As Double) As Double
        Return (1 - M2) / (K * M2) + (K + 1) / (2 * K) * Math.Log((K + 1) * M2 / (2 + (K - 1) * M2))
    End Function

    ''' <summary>
    ''' Darcy friction factor of pipe p at the flow Mdot (lbm/sec) and the gas's static state T
    ''' (deg. R), PSt (psia): PipeFrictionFactor at its Reynolds number mdot D / (A mu).
    ''' </summary>
    Private Function PipeFf(ByVal p As Integer, ByVal Mdot As Double, ByVal T As Double, ByVal PSt As Double) As Double
        With PipeObj(p)
            Return PipeFrictionFactor(p, Mdot * .IDFeet(diaChangeEnum.diaSolverReduced) / (.Area(diaChangeEnum.diaSolverReduced) * GasViscosity(T, PSt)))
        End With
    End Function

    ''' <summary>
    ''' Slopes of the march at X (ft from the inlet), (M2 = M^2, T0): d/dx of (M^2, T0) is (N0, NT) /
    ''' Den and d/d(M^2) of (x, T0) is (Den, NT) / N0. With friction and weight F = k M^2/2 (f + K
    ''' D/L)/D + g/gc dz/dx / (Z R T), g/gc dz/dx the body force's at X (GDz, GDzX), f at the
    ''' point's static state (PipeFf),
    ''' and heat H = dT0/dx / T0, dT0/dx = (QConst + UA (TAmb - T0)) / (mdot cp) (Shapiro's
    ''' influence coefficients, psi = 1 + (k - 1)/2 M^2):
    '''   dM^2/dx = M^2 psi ((1 + k M^2) H + 2 F) / (1 - M^2);
    ''' in isothermal flow dM^2/dx = 2 M^2 F / (1 - k M^2) and dT0/dx = (k - 1) M^2 T0 F / (psi (1 -
    ''' k M^2)). Den is 0 at the sonic point. The pressure follows from the flow (MarchP). A real gas
    ''' (C.Real): continuity, momentum and energy in the static state's t = d ln T, p = d ln P and
    ''' v = d ln V per ft, with Z R and the enthalpy h of the point's state (by differences of 0.5 %),
    '''   (1 + Zt) t - (1 - Zp) p - v = 0,  p + k M^2 v = -F,  T hT t + P hP p + W v = q,
    ''' Zp, Zt = d ln(Z R)/d ln(P, T), W = k Z R T M^2 / J = V^2 / (gc J), q the heat per lbm and
    ''' ft, by Cramer's rule (Tn, Pn, Vn the numerators over T hT); dM^2/dx = M^2 (2 v - Zp p - (1 +
    ''' Zt) t) and dT0/dx = T0 (t + (k - 1)/2 dM^2/dx / psi), T0 = T psi, each times Den, the
    ''' determinant over T hT (1 - M^2 for a perfect gas).
    ''' </summary>
    Private Sub MarchSlopes(ByRef C As MarchStepInfo, ByVal X As Double, ByVal M2 As Double, ByVal T0 As Double, ByRef N0 As Double, ByRef NT As Double, ByRef Den As Double)
        Dim K As Double = C.Gamma
        Dim Psi As Double = 1 + (K - 1) / 2 * M2
        Dim T As Double = If(C.Iso, C.TIso, T0 / Psi)
        Dim P As Double = MarchP(C, M2, T0)
        Dim Rz As Double = If(C.Real, GasRz(P, T), C.Rz)
        Dim F As Double = K * M2 / 2 * (PipeFf(C.Pipe, C.Mdot, T, P) + C.KDL) / C.D + (C.GDz + C.GDzX * (X - C.XMid)) / (Rz * T)
        Dim H As Double = (C.QConst + C.UA * (C.TAmb - T0)) / C.MCp / T0
        Dim Zs(3), Hs(3), Zp, Zt, PhP, ThT, W, Q, Tn, Pn, Vn As Double

        If C.Real Then
            'the state 0.5 % above and below in P (0, 1) and in T (2, 3)
            For i As Integer = 0 To 3
                Dim Pd As Double = P * If(i = 0, 1.005, If(i = 1, 0.995, 1)), Td As Double = T * If(i = 2, 1.005, If(i = 3, 0.995, 1))
                Zs(i) = Math.Log(GasRz(Pd, Td)) : Hs(i) = FluidEnthalpy(Pd, Td)
            Next i
            Zp = (Zs(0) - Zs(1)) / 0.01 : Zt = (Zs(2) - Zs(3)) / 0.01
            PhP = (Hs(0) - Hs(1)) / 0.01 : ThT = (Hs(2) - Hs(3)) / 0.01
            W = K * Rz * T * M2 / FT_LBF_PER_BTU
            Q = H * T0 * C.MCp / C.Mdot
            Den = (ThT * (1 - (1 - Zp) * K * M2) + (1 + Zt) * (W - K * M2 * PhP)) / ThT
            Tn = (Q * (1 - (1 - Zp) * K * M2) + F * (PhP - (1 - Zp) * W)) / ThT
            Pn = (-(1 + Zt) * (F * W + K * M2 * Q) - F * ThT) / ThT
            Vn = ((1 + Zt) * (Q + F * PhP) + (1 - Zp) * F * ThT) / ThT
            N0 = M2 * (2 * Vn - Zp * Pn - (1 + Zt) * Tn)
            NT = T0 * (Tn + (K - 1) / 2 * N0 / Psi)
        ElseIf C.Iso Then
            Den = 1 - K * M2
            N0 = 2 * M2 * F
            NT = (K - 1) * M2 * T0 * F / Psi
        Else
            Den = 1 - M2
            N0 = M2 * Psi * ((1 + K * M2) * H + 2 * F)
            NT = H * T0 * Den
        End If
    End Sub

    ''' <summary>
    ''' Static pressure (psia) of the flow G = mdot / A at M^2 = M2 and the stagnation
    ''' temperature T0 (deg. R): G sqrt(Z R T / (k gc)) / M, T = T0 / psi (in isothermal flow TIso);
    ''' a real gas's Z R of that point by substitution from the last point's (C.Rz), to 1E-7 of P.
    ''' </summary>
    Private Function MarchP(ByRef C As MarchStepInfo, ByVal M2 As Double, ByVal T0 As Double) As Double
        Dim T As Double = If(C.Iso, C.TIso, T0 / (1 + (C.Gamma - 1) / 2 * M2))
        Dim P As Double = C.G * Math.Sqrt(C.Rz * T / (C.Gamma * GC * M2)) / 144
        For i As Integer = 1 To If(C.Real, 8, 0)
            Dim PLast As Double = P
            C.Rz = GasRz(P, T)
            P = C.G * Math.Sqrt(C.Rz * T / (C.Gamma * GC * M2)) / 144
            If Math.Abs(P - PLast) <= 0.0000001 * P Then Return PLast
        Next i
        Return P
    End Function

    ''' <summary>The temperature (deg. R) at which the working fluid's enthalpy at P (psia) is H (Btu/lbm), by iteration from T to 1E-6 of it.</summary>
    Private Function EnthalpyT(ByVal P As Double, ByVal H As Double, ByVal T As Double) As Double
        For i As Integer = 1 To 30
            Dim DT As Double = (H - FluidEnthalpy(P, T)) / GasCp()
            T += DT
            If Math.Abs(DT) <= 0.000001 * T Then Exit For
        Next i
        Return T
    End Function

    ''' <summary>
    ''' One fourth-order Runge-Kutta step of the march from (X, M2, T0), in length by H (InMach
    ''' False) or in M^2 by H; False when a stage reaches past the sonic point or, in M^2, the Mach
    ''' number stops rising, or a real gas's stage past its properties.
    ''' </summary>
    Private Function MarchStep(ByRef C As MarchStepInfo, ByVal InMach As Boolean, ByVal H As Double, ByRef X As Double, ByRef M2 As Double, ByRef T0 As Double) As Boolean
        Dim Y0() As Double = {X, M2, T0}
        Dim Y(2), Sl(2), Sum(2) As Double
        Dim N0, NT, Den As Double

        For Stage As Integer = 1 To 4
            For i As Integer = 0 To 2
                Y(i) = Y0(i) + If(Stage = 1, 0, If(Stage = 4, H, H / 2)) * Sl(i)
            Next i
            Try
                If Stage > 1 OrElse C.Start Is Nothing OrElse Y(0) <> C.Start(0) OrElse Y(1) <> C.Start(1) OrElse Y(2) <> C.Start(2) Then
                    Call MarchSlopes(C, Y(0), Y(1), Y(2), N0, NT, Den)
                    If Stage = 1 Then C.Start = {Y(0), Y(1), Y(2), N0, NT, Den}
                Else
                    N0 = C.Start(3) : NT = C.Start(4) : Den = C.Start(5)
                End If
            Catch ex As ApplicationException When C.Real
                'a stage past the real gas's properties (as the steam tables') fails the step
                Return False
            End Try
            If InMach Then
                If N0 <= 0 Or Den < 0 Then Return False
                Sl = {Den / N0, 1, NT / N0}
            Else
                If Den <= 0 Or Y(1) <= 0 Then Return False
                Sl = {1, N0 / Den, NT / Den}
            End If
            For i As Integer = 0 To 2
                Sum(i) += If(Stage = 1 Or Stage = 4, 1, 2) * Sl(i)
            Next i
        Next Stage
        X = Y0(0) + H / 6 * Sum(0)
        M2 = Y0(1) + H / 6 * Sum(1)
        T0 = Y0(2) + H / 6 * Sum(2)
        Return M2 > 0
    End Function

    ''' <summary>
    ''' The heat of pipe p's heat transfer model into C at the gas's stagnation temperature T0 and
    ''' static state T, PSt (deg. R, psia) and flow Mdot (friction factor Ff): a constant heat flux
    ''' (model 3, PipeHeatFlux on the pipe's inner wall area times HTAreaRatio) or heat rate (4,
    ''' PipeHeatRate spread along the pipe), or convection to the ambient temperature (2, and 5 with
    ''' the heat flux PipeHeatFluxWithConvection on the inner wall) through the resistance grid's
    ''' applied layers in the pipe's order (HTResistanceOrder) from its inner diameter out: the
    ''' interior film 1 / (h A) (the user's h, or Dittus-Boelter Nu = 0.023 Re^0.8 Pr^n, n 0.4 heated
    ''' and 0.3 cooled, or Gnielinski Nu = (f/8)(Re - 1000) Pr / (1 + 12.7 (f/8)^0.5 (Pr^(2/3) - 1)),
    ''' 3.66 in laminar flow, with the conductivity FluidConductivity), each layer ln(r2/r1) / (2 pi
    ''' k) radial or t / (k pi d) linear (its conductivity from the grid or its database,
    ''' ConductivityObj), the exterior film 1 / (h A), each over its area ratio. Station 1 or 2 also
    ''' sets S's coefficients (1) and, with Layers, the grid's temperatures there.
    ''' </summary>
    Private Sub PipeHeat(ByVal p As Integer, ByVal Mdot As Double, ByVal T0 As Double, ByVal T As Double, ByVal PSt As Double, ByVal Ff As Double, ByRef C As MarchStepInfo, ByRef S As PipeStateInfo, ByVal Station As Integer, ByVal Layers As Boolean)
        Dim D, R(6), Rad, Hc, Kc, Re, Pr, Mu, Q As Double
        Dim r0 As Integer

        C.QConst = 0 : C.UA = 0 : C.TAmb = T0
        With PipeObj(p)
            D = .IDFeet(diaChangeEnum.diaSolverReduced)
            Select Case .HeatTransferModel
                Case 3 : If UnitsExist(.U_Units) Then C.QConst = .PipeHeatFlux * Math.PI * D * If(.HTAreaRatio > 0, .HTAreaRatio, 1)
                Case 4 : If UnitsExist(.U_Units) Then C.QConst = .PipeHeatRate / .LengthTotalFeet
                Case 2, 5
                    C.TAmb = .AmbientTemperatureDegR
                    If .HeatTransferModel = 5 Then C.QConst = .PipeHeatFluxWithConvection / 3600 * Math.PI * D
                    Rad = D / 2
                    If .HTResistance(1).Applied Then
                        Hc = .InternalConvectionCoefUser
                        If .HTResistance(1).ConductivitySourceType <> 0 Then
                            Mu = GasViscosity(T, PSt)
                            Re = Mdot * D / (.Area(diaChangeEnum.diaSolverReduced) * Mu)
                            Kc = FluidConductivity(T, PSt)
                            Pr = Mu * GasCp() / Kc
                            If Re < 2300 Then
                                Hc = 3.66
                            ElseIf .HTResistance(1).ConvectionCoeff = 0 Then
                                Hc = 0.023 * Re ^ 0.8 * Pr ^ If(C.TAmb > T0, 0.4, 0.3)
                            Else
                                Hc = Ff / 8 * (Re - 1000) * Pr / (1 + 12.7 * Math.Sqrt(Ff / 8) * (Pr ^ (2 / 3) - 1))
                            End If
                            Hc = Hc * Kc * HR_TO_SEC / D
                        End If
                        If Hc > 0 Then R(1) = 1 / (Hc * Math.PI * D * AreaRatio(.HTResistance(1).HTAreaRatio))
                    End If
                    For i As Integer = 2 To 5
                        r0 = .HTResistanceOrder(i)
                        With .HTResistance(r0)
                            If .Applied AndAlso .ThicknessFeet(diaChangeEnum.diaSolver) > 0 Then
                                Kc = PipeObj(p).WallConductivityConstantData(r0)
                                If Kc <= 0 And PipeObj(p).WallConductivityIndex(r0) > 0 Then Kc = ConductivityObj.Conductivity(PipeObj(p).WallConductivityIndex(r0), CSng((T0 + C.TAmb) / 2))
                                If Kc > 0 And PipeObj(p).ResistanceGeometry = 0 Then R(i) = Math.Log((Rad + .ThicknessFeet(diaChangeEnum.diaSolver)) / Rad) / (2 * Math.PI * Kc * AreaRatio(.HTAreaRatio))
                                If Kc > 0 And PipeObj(p).ResistanceGeometry <> 0 Then R(i) = .ThicknessFeet(diaChangeEnum.diaSolver) / (Kc * 2 * Math.PI * Rad * AreaRatio(.HTAreaRatio))
                                Rad = Rad + .ThicknessFeet(diaChangeEnum.diaSolver)
                            End If
                        End With
                    Next i
                    If .HTResistance(6).Applied And .AmbientConvectionCoef > 0 Then R(6) = 1 / (.AmbientConvectionCoef * 2 * Math.PI * Rad * AreaRatio(.HTResistance(6).HTAreaRatio))
                    If R.Sum() > 0 Then C.UA = 1 / (R.Sum() * HR_TO_SEC)
                    If Station = 1 Then
                        S.HConv = Hc
                        S.UTot = C.UA * HR_TO_SEC / (Math.PI * D)
                    End If
                    If Layers Then
                        'from the gas out, each layer's temperature rises by the heat through it times its resistance
                        If S.TLayer Is Nothing Then ReDim S.TLayer(6, 2)
                        Q = C.UA * (C.TAmb - T0) * HR_TO_SEC
                        S.TLayer(0, Station) = T0
                        For i As Integer = 1 To 6
                            S.TLayer(i, Station) = S.TLayer(i - 1, Station) + Q * R(i)
                        Next i
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' A pipe end's static state at the flow Mdot (lbm/sec) from its
    ''' static pressure P (psia), temperature T (deg. R) and Mach number M: its density, sonic speed
    ''' sqrt(k P / rho gc) and velocity M times that (signed as the flow).
    ''' </summary>
    Private Sub EndState(ByVal Mdot As Double, ByVal P As Double, ByVal T As Double, ByVal M As Double, ByRef PStatic As Double, ByRef TStatic As Double, ByRef Rho As Double, ByRef V As Double, ByRef Mach As Double, ByRef Sonic As Double)
        PStatic = P
        TStatic = T
        Rho = FluidDensity(P, T)
        Mach = M
        Sonic = Math.Sqrt(FluidGamma * P * 144 / Rho * GC)
        V = Math.Sign(Mdot) * M * Sonic
    End Sub

    ''' <summary>A heat resistance's area ratio; 1 when none is given.</summary>
    Private Function AreaRatio(ByVal Ratio As Single) As Double
        Return If(Ratio > 0, Ratio, 1)
    End Function

    ''' <summary>
    ''' Thermal conductivity of the gas (Btu/sec-ft-R) at T (deg. R), P (psia), from its viscosity
    ''' and specific heat by the modified Eucken relation k = mu cv (1.32 + 1.77 R / cv) (Poling,
    ''' Prausnitz and O'Connell).
    ''' </summary>
    Private Function FluidConductivity(ByVal T As Double, ByVal P As Double) As Double
        Dim Cv As Double = GasCp() - FluidRg / FT_LBF_PER_BTU
        Return GasViscosity(T, P) * Cv * (1.32 + 1.77 * FluidRg / FT_LBF_PER_BTU / Cv)
    End Function

    ''' <summary>
    ''' Stagnation temperature (deg. R) of the gas leaving element e that entered it from node n: a
    ''' pipe's outlet temperature at its flow (PipeState) when it carries heat or a real gas (RealGas), else n's.
    ''' </summary>
    Private Function ElemOutletT(ByVal e As Integer, ByVal n As Integer) As Double
        Dim S As PipeStateInfo
        If ElemKind(e) <> 1 OrElse ElemMdot(e) = 0 Then Return NodeT(n)
        If PipeMethod = 7 Then Return If(PipeObj(ElemObj(e)).IsothermalTemperatureDegR > 0, PipeObj(ElemObj(e)).IsothermalTemperatureDegR, NodeT(n))
        If PipeMethod = 6 OrElse PipeObj(ElemObj(e)).HeatTransferModel = 0 AndAlso Not RealGas(NodeP(n), NodeT(n)) Then Return NodeT(n)
        If PipeState(ElemObj(e), Math.Abs(ElemMdot(e)), NodeP(n), NodeT(n), ElemMdot(e) < 0, S) Then Return S.T0Out
        Return NodeT(n)
    End Function

    ''' <summary>
    ''' Flow Mdot (lbm/sec) of the loss element e of a junction with a "CdA (for sonic choking)"
    ''' (ElemCdA), at most its sonic flow from the upstream stagnation state P0, T0,
    '''   mdot* = CdA P0 sqrt(k gc / (Z R T0)) (2 / (k + 1))^((k + 1) / (2 (k - 1))).
    ''' ElemChoked(e) is set when it passes that. A spray and an exit orifice given by its Cd
    ''' discharge through the CdA of their K (A / K^0.5) by the compressible nozzle law to the
    ''' pressure P beyond them, r = P / P0,
    '''   mdot = CdA (2 k / (k - 1) rho0 P0 gc (r^(2/k) - r^((k + 1)/k)))^0.5,
    ''' below the critical ratio (2 / (k + 1))^(k / (k - 1)) at that ratio (its sonic flow).
    ''' </summary>
    Private Function ChokedJctFlow(ByVal e As Integer, ByVal Pa As Double, ByVal Pb As Double, ByVal Mdot As Double) As Double
        Dim P0, T0, K, MMax, R As Double
        ElemChoked(e) = False
        If ElemCdA(e) <= 0 Or Mdot = 0 Then Return Mdot
        P0 = Math.Max(If(Mdot > 0, Pa, Pb), 0.0001)
        T0 = NodeT(If(Mdot > 0, ElemFrom(e), ElemTo(e)))
        K = FluidGamma
        MMax = ElemCdA(e) * P0 * 144 * Math.Sqrt(K * GC * FluidDensity(P0, T0) / (P0 * 144)) * (2 / (K + 1)) ^ ((K + 1) / (2 * (K - 1)))
        If (JctObj(ElemObj(e)).JctType = JunctionTypeEnum.SPRAY OrElse JctNodeExit(ElemObj(e)) > 0 AndAlso JctObj(ElemObj(e)).JctType = JunctionTypeEnum.ORIFICE AndAlso JctObj(ElemObj(e)).JOrifice.LossType = 0) And Not ElemLaw(e) Then
            R = Math.Min(Pa, Pb) / P0
            ElemChoked(e) = R < (2 / (K + 1)) ^ (K / (K - 1))
            If ElemChoked(e) Then R = (2 / (K + 1)) ^ (K / (K - 1))
            Return Math.Sign(Mdot) * ElemArea(e) / Math.Sqrt(ElemK(e)) * Math.Sqrt(2 * K / (K - 1) * FluidDensity(P0, T0) * P0 * 144 * GC * (R ^ (2 / K) - R ^ ((K + 1) / K)))
        End If
        If Math.Abs(Mdot) <= MMax Then Return Mdot
        ElemChoked(e) = True
        Return Math.Sign(Mdot) * MMax
    End Function

    ''' <summary>
    ''' A junction's "CdA (for sonic choking)" (ft2, 0 when none): the CdA its solver data hold
    ''' (CdASolver: valves, check and relief valves, area changes, sprays), else the restricted
    ''' area of its window (bends, general components, orifices, screens and venturis), and a
    ''' spray's CdA (RestrictionArea) when it gives the spray's loss, as an exit orifice's Cd does.
    ''' </summary>
    Private Function JctChokeArea(ByVal j As Integer) As Double
        With JctObj(j)
            If .CdASolver > 0 Then Return .CdASolver
            Select Case .JctType
                Case JunctionTypeEnum.ELBOW, JunctionTypeEnum.GENCOMP, JunctionTypeEnum.ORIFICE, JunctionTypeEnum.SCREEN_LOSS, JunctionTypeEnum.VENTURI
                    If .JctType = JunctionTypeEnum.ORIFICE AndAlso .JOrifice.LossType = 0 AndAlso JctNodeExit(j) > 0 Then Return RestrictionArea(j)
                    Return Math.Max(CDbl(.SpecificJunctionType.RestrictedAreaSqFt), 0)
                Case JunctionTypeEnum.SPRAY
                    If .JSpray.LossType = 0 Then Return RestrictionArea(j)
            End Select
        End With
        Return 0
    End Function

    ''' <summary>
    ''' The output window's sonic choking list (LST_SonicChoking, on a page of its own while a pipe
    ''' or junction chokes), a warning for each choked pipe and junction among the general
    ''' warnings, and, when a pipe has a heat transfer model, the pipe heat transfer table
    ''' (GRD_PipeHeatTransfer, beside the pipe table): the Output Control's heat transfer
    ''' parameters (DisplayOrderPipeHT) of each pipe in number order, N/A where a pipe has none,
    ''' behind its results diagram column while that is shown (as the compressor summary).
    ''' </summary>
    Friend Sub ShowChokingAndHeatTransfer()
        Dim Values() As Double = Nothing
        Dim Page As C1.Win.C1Command.C1DockingTabPage
        Dim Units As String

        With FORMOutput
            .LST_SonicChoking.Items.Clear()
            If Not IsAutomatedSizingUsedAny() Then .LST_GeneralWarnings.Items.Clear()
            For Each p As Integer In PipeOutputOrder.Skip(1).Where(Function(i) PipeResults(i).Choked)
                .LST_SonicChoking.Items.Add("Pipe " & PipeObj(p).NumberAndName(True, 1) & " is choked at its outlet (Mach " & Math.Max(PipeResults(p).Mach1, PipeResults(p).Mach2).ToString("0.0000") & ")")
            Next
            For Each j As Integer In JctOutputOrder.Skip(1).Where(Function(i) JctResults(i).Choked)
                .LST_SonicChoking.Items.Add("Junction " & JctObj(j).NumberAndName(True, 1, False) & " is choked at its CdA")
            Next
            For Each Line As Object In .LST_SonicChoking.Items
                .LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** Sonic choking: " & Line.ToString())
            Next
            Page = TryCast(.LST_SonicChoking.Parent, C1.Win.C1Command.C1DockingTabPage)
            If .LST_SonicChoking.Items.Count > 0 Then
                ShowOnOwnPage(.TAB_GeneralOutput, .LST_SonicChoking, "Sonic_Choking", "Sonic Choking")
            ElseIf Page IsNot Nothing AndAlso .TAB_GeneralOutput.TabPages.Contains(Page) Then
                .TAB_GeneralOutput.TabPages.Remove(Page)
            End If

            If Not IsHeatTransferModeled() OrElse Not PipeOutputOrder.Skip(1).Any(Function(i) PipeObj(i).HeatTransferModel <> 0) Then Exit Sub
            Dim Order() As OutputDisplayStruct = OutputData.DisplayOrderPipeHT
            Dim NumCols As Integer = If(Order Is Nothing, 0, Math.Min(OutputData.NumPipeHTParamsUsed, Order.GetUpperBound(0)))
            Dim Shift As Integer = OutputData.ShowResultsDiagCol
            With .GRD_PipeHeatTransfer
                .Tag = FORMOutput.GridTagPipeHeatTransfer
                .Rows = PipeOutputOrder.GetUpperBound(0) + 1 : .Cols = NumCols + Shift + 1 : .FixedRows = 1 : .FixedCols = 1
                .set_TextMatrix(0, 0, "Pipe")
                If Shift > 0 Then .set_TextMatrix(0, 1, "Results" & vbCrLf & "Diagram")
                For r As Integer = 1 To .Rows - 1
                    .set_TextMatrix(r, 0, ToSTR(PipeObj(PipeOutputOrder(r)).Number))
                    .set_RowData(r, PipeOutputOrder(r))
                Next r
                For c As Integer = 1 To NumCols
                    Order(c).GridColumn = c
                    Units = If(Order(c).OutputDisplayUnits = "None", "", Order(c).OutputDisplayUnits)
                    .set_TextMatrix(0, c + Shift, PipeHTOutputParams(Order(c).ParamID).HeaderNoUnits & If(Len(Units) > 0, vbCrLf & "(" & Units & ")", ""))
                    GetPipeHTOutputVars(Values, Order(c).ParamID, Units)
                    ' In the output number format, on the column's smallest and largest magnitudes.
                    Dim Low, High As Double
                    Find_MaxMin_AbsoluteValues_In_Array(PipeOutputOrder.Select(Function(i) Values(i)).ToArray(), .Rows - 1, High, Low)
                    For r As Integer = 1 To .Rows - 1
                        Dim p As Integer = PipeOutputOrder(r)
                        If Order(c).ParamID = PipeHTOutputEnum.pipehtoutName Then
                            .set_TextMatrix(r, c + Shift, PipeObj(p).Name)
                        ElseIf Values(p) <= GetSpecialOutputFlags(0, True) Then
                            .set_TextMatrix(r, c + Shift, GetSpecialOutputText(Values(p)))
                        Else
                            .set_TextMatrix(r, c + Shift, OutputNumberText(Values(p), Low, High))
                        End If
                    Next r
                Next c
            End With
            ShowOnOwnPage(.TAB_PipeOutput, .GRD_PipeHeatTransfer, "Heat_Transfer", "Heat Transfer")
        End With
    End Sub

End Module
