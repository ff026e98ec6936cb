' Evaluates reduced water and steam properties from the IF97 region equations: heat capacities,
' squared speed of sound, internal energy, pressure and entropy. Each result is a dimensionless
' ratio, with no gas constant or temperature factor applied. Regions 1, 2 and 5 use
' tau-derivatives of the Gibbs energy gamma in pi and tau. Region 3 uses derivatives of the
' Helmholtz energy phi in delta and tau. Region 4 re-dispatches to those regions and blends by
' quality. Each branch calls SetRegionInterpValues first, because the derivative routines read
' module-level SmallN, CapI, CapJ and counts rather than arguments.
Partial Module ASMEMod97

    '-----ASME2000 correlations

    'Start after first run

    'Need max and min temps for different correlations
    '623.15; 16.53 are temp in K for boundary, pressure in MPa


    'pi = P/P*
    'tau = T*/T
    'small t = T*

    'in these routines tau* is defined as the ratio 
    'large T sub star / T (K) (works for Reg 1-4 except for 
    'Reg2 = 540/T  (see below)
    'or T*1 = 1386 / T
    'or T* = T/1K

    Private Function GetSpecificCP(ByRef stateSaturation As Integer, _
                                   ByRef Region As Integer, _
                                   ByRef PVal As Double, _
                                   ByRef TVal As Double, _
                                   ByRef Dval As Double, _
                                   ByRef Qual As Double) As Double

        ' With EXE_Mode set, any runtime error skips to the next statement instead of propagating.
        ' A failed step then leaves the result at its last assigned value, or 0 if none was
        ' assigned. Double division by zero does not raise an error: TVal = 0 gives an infinite
        ' tau and non-finite results.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim PiVal As Double
        Dim TauVal As Double
        Dim DeltaVal As Double
        Dim tempGammaPiTau As Double
        Dim TempPhiDeltaTau As Double
        Dim Temp1 As Double
        Dim Temp2 As Double

        ' Region picks the equation set. Regions 1, 2 and 5 are Gibbs-form, region 3 is
        ' Helmholtz-form and needs Dval rather than PVal, and region 4 recurses. Any other Region
        ' value matches no case, and the function returns 0.
        Select Case Region
            Case 1
                Call SetRegionInterpValues(Region, 0)

                ' For region 1, pi = P/PStar1 and tau = 1386/T. At TVal = 300, tau is 4.62, which
                ' GetGammaTauTau then shifts to 4.62 - 1.222 = 3.398.
                PiVal = PVal / PStar1
                TauVal = 1386 / TVal

                ' cp/R = -tau^2*gamma_tautau; in a Gibbs-form region the heat capacity needs no pi
                ' derivative.
                GetSpecificCP = -TauVal ^ 2 * _
                                GetGammaTauTau(Region, PiVal, TauVal)

            Case 2
                Call SetRegionInterpValues(Region, 0)

                ' Dividing by 1 leaves pi numerically equal to PVal, so PVal must already be in
                ' the pressure unit the region 2 sums expect. tau = 540/T gives 0.9 at 600 K.
                PiVal = PVal / 1
                TauVal = 540 / TVal

                GetSpecificCP = -TauVal ^ 2 * _
                                GetGammaTauTau(Region, PiVal, TauVal)
            Case 3
                Call SetRegionInterpValues(Region, 0)
                'Tcrit = 647.096 K
                'vcrit = 1/rho crit (m3/kg) = 1/322 m3/kg

                TauVal = 647.096 / TVal
                ' delta is density over the 322 reference density, e.g. Dval = 500 gives delta ≈
                ' 1.553. Region 3 therefore needs Dval supplied, while PVal is not used.
                DeltaVal = Dval / 322

                GetSpecificCP = -TauVal ^ 2 * _
                                GetPhiTauTau(Region, TauVal, DeltaVal)

                ' Numerator of the cp correction, delta*phi_delta - delta*tau*phi_deltatau,
                ' squared below; the Gibbs-branch variable names are reused for Helmholtz
                ' quantities.
                tempGammaPiTau = DeltaVal * GetPhiDelta(Region, TauVal, DeltaVal) _
                         - DeltaVal * TauVal * GetPhiDeltaTau(Region, TauVal, DeltaVal)

                ' Denominator 2*delta*phi_delta + delta^2*phi_deltadelta. It is zero where the
                ' isothermal pressure derivative vanishes, which makes cp infinite there.
                TempPhiDeltaTau = 2 * DeltaVal * GetPhiDelta(Region, TauVal, DeltaVal) + _
                          DeltaVal ^ 2 * GetPhiDeltaDelta(Region, TauVal, DeltaVal)

                ' cp/R = cv/R + numerator^2/denominator; the term assigned at the start of this
                ' case is the cv part.
                GetSpecificCP = GetSpecificCP + tempGammaPiTau ^ 2 / TempPhiDeltaTau

            Case 4
                ' Region 4 never evaluates an equation itself. stateSaturation 0 reuses the region
                ' 1 or 3 equation, 1 reuses the region 2 equation, and any other value evaluates
                ' both and interpolates by Qual. Each recursive call passes a literal region 1, 2
                ' or 3, so the recursion is one level deep.
                Select Case stateSaturation
                    Case 0
                        ' TVal at or below T1max goes to region 1 and above it to region 3, in
                        ' which case a meaningful Dval is required.
                        If TVal <= T1max Then
                            Call SetRegionInterpValues(1, 0)
                            GetSpecificCP = GetSpecificCP(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            Call SetRegionInterpValues(3, 0)
                            GetSpecificCP = GetSpecificCP(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If
                    Case 1
                        Call SetRegionInterpValues(2, 0)
                        GetSpecificCP = GetSpecificCP(stateSaturation, 2, PVal, TVal, Dval, Qual)
                    Case Else
                        If TVal <= T1max Then
                            Call SetRegionInterpValues(1, 0)
                            Temp1 = GetSpecificCP(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            Call SetRegionInterpValues(3, 0)
                            Temp1 = GetSpecificCP(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If
                        Call SetRegionInterpValues(2, 0)
                        Temp2 = GetSpecificCP(stateSaturation, 2, PVal, TVal, Dval, Qual)
                        ' Linear blend by quality: Temp1 = 4.2, Temp2 = 2.0 and Qual = 0.25 give
                        ' 4.2 + 0.25*(2.0 - 4.2) = 3.65. Qual = 0 returns Temp1 and Qual = 1
                        ' returns Temp2; Qual outside 0..1 extrapolates rather than being clamped.
                        GetSpecificCP = Temp1 + Qual * (Temp2 - Temp1)
                End Select
            Case 5
                Call SetRegionInterpValues(Region, 0)

                ' Region 5 uses pi = PVal and tau = 1000/T, and its residual sums take tau
                ' unshifted, so at 1500 K tau ≈ 0.667 enters the powers directly.
                PiVal = PVal / 1
                TauVal = 1000 / TVal

                GetSpecificCP = -TauVal ^ 2 * _
                        GetGammaTauTau(Region, PiVal, TauVal)

        End Select
    End Function


    Private Function GetSpecificCV(ByRef stateSaturation As Integer, _
                                   ByRef Region As Integer, _
                                   ByRef PVal As Double, _
                                   ByRef TVal As Double, _
                                   ByRef Dval As Double, _
                                   ByRef Qual As Double) As Double

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim PiVal As Double
        Dim TauVal As Double
        Dim DeltaVal As Double
        Dim tempGammaPiTau As Double
        Dim TempPhiDeltaTau As Double
        Dim Temp1 As Double
        Dim Temp2 As Double

        Select Case Region
            Case 1
                Call SetRegionInterpValues(Region, 0)

                PiVal = PVal / PStar1
                TauVal = 1386 / TVal

                ' cv starts from the same -tau^2*gamma_tautau term as cp. The correction that
                ' follows gives cv/R = -tau^2*gamma_tautau + (gamma_pi -
                ' tau*gamma_pitau)^2/gamma_pipi.
                GetSpecificCV = -TauVal ^ 2 * _
                                GetGammaTauTau(Region, PiVal, TauVal)

                tempGammaPiTau = GetGammaPi(Region, PiVal, TauVal, False) - _
                                 TauVal * GetGammaPiTau(Region, PiVal, TauVal, False)

                GetSpecificCV = GetSpecificCV + tempGammaPiTau ^ 2 / _
                                GetGammaPiPi(Region, PiVal, TauVal, False)

            Case 2
                Call SetRegionInterpValues(Region, 0)

                PiVal = PVal / 1
                TauVal = 540 / TVal

                GetSpecificCV = -TauVal ^ 2 * _
                                GetGammaTauTau(Region, PiVal, TauVal)

                ' Region 2 numerator 1 + pi*gamma_pi - tau*pi*gamma_pitau, where the leading 1
                ' carries the ideal-gas contribution.
                tempGammaPiTau = 1 + PiVal * GetGammaPi(Region, PiVal, _
                                                        TauVal, True) - _
                                 TauVal * PiVal * GetGammaPiTau(Region, PiVal, _
                                                                TauVal, True)

                ' Denominator 1 - pi^2*gamma_pipi. At pi = 0 both it and the numerator are 1, so
                ' cv/R reduces to -tau^2*gamma_tautau - 1, the ideal-gas relation cv = cp - R.
                TempPhiDeltaTau = 1 - PiVal ^ 2 * GetGammaPiPi(Region, PiVal, TauVal, True)

                GetSpecificCV = GetSpecificCV - tempGammaPiTau ^ 2 / _
                                TempPhiDeltaTau

            Case 3
                Call SetRegionInterpValues(Region, 0)

                TauVal = 647.096 / TVal
                DeltaVal = Dval / 322

                ' Region 3 cv needs only phi_tautau; unlike cp, it has no delta-derivative
                ' correction.
                GetSpecificCV = -TauVal ^ 2 * _
                                GetPhiTauTau(Region, TauVal, DeltaVal)

            Case 4
                ' Same dispatch as in GetSpecificCP; the final branch interpolates cv linearly in
                ' Qual.
                Select Case stateSaturation
                    Case 0
                        If TVal <= T1max Then
                            Call SetRegionInterpValues(1, 0)
                            GetSpecificCV = GetSpecificCV(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            Call SetRegionInterpValues(3, 0)
                            GetSpecificCV = GetSpecificCV(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If
                    Case 1
                        Call SetRegionInterpValues(2, 0)
                        GetSpecificCV = GetSpecificCV(stateSaturation, 2, PVal, TVal, Dval, Qual)
                    Case Else
                        If TVal <= T1max Then
                            Call SetRegionInterpValues(1, 0)
                            Temp1 = GetSpecificCV(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            Call SetRegionInterpValues(3, 0)
                            Temp1 = GetSpecificCV(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If
                        Call SetRegionInterpValues(2, 0)
                        Temp2 = GetSpecificCV(stateSaturation, 2, PVal, TVal, Dval, Qual)
                        GetSpecificCV = Temp1 + Qual * (Temp2 - Temp1)
                End Select

            Case 5
                Call SetRegionInterpValues(Region, 0)

                PiVal = PVal / 1
                TauVal = 1000 / TVal

                GetSpecificCV = -TauVal ^ 2 * _
                    GetGammaTauTau(Region, PiVal, TauVal)


                ' Region 5 repeats the region 2 cv arithmetic with its own tau and coefficients.
                tempGammaPiTau = 1 + PiVal * GetGammaPi(Region, PiVal, _
                                                        TauVal, True) - _
                                 TauVal * PiVal * GetGammaPiTau(Region, PiVal, _
                                                                TauVal, True)

                TempPhiDeltaTau = 1 - PiVal ^ 2 * _
                                  GetGammaPiPi(Region, PiVal, TauVal, True)

                GetSpecificCV = GetSpecificCV - tempGammaPiTau ^ 2 / _
                                TempPhiDeltaTau

        End Select
    End Function

    Private Function GetSpecificSpeedSound(ByRef stateSaturation As Integer, _
                                           ByRef Region As Integer, _
                                           ByRef PVal As Double, _
                                           ByRef TVal As Double, _
                                           ByRef Dval As Double, _
                                           ByRef Qual As Double) As Double

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim PiVal As Double
        Dim TauVal As Double
        Dim DeltaVal As Double
        Dim tempGammaPiTau As Double
        Dim TempPhiDeltaTau As Double
        Dim Temp1 As Double
        Dim Temp2 As Double

        Select Case Region
            Case 1
                Call SetRegionInterpValues(Region, 0)

                PiVal = PVal / PStar1
                TauVal = 1386 / TVal

                ' The region 1 result is w^2/(R*T), dimensionless; no square root is taken, so the
                ' value is the squared speed ratio.
                tempGammaPiTau = GetGammaPi(Region, PiVal, TauVal, False) - _
                                 TauVal * GetGammaPiTau(Region, PiVal, TauVal, False)

                ' This first stores the denominator (gamma_pi -
                ' tau*gamma_pitau)^2/(tau^2*gamma_tautau) - gamma_pipi in the function value. The
                ' next statement divides gamma_pi^2 by it, so the two steps must stay in this
                ' order because the function name serves as the temporary.
                GetSpecificSpeedSound = tempGammaPiTau ^ 2 / _
                                        (TauVal ^ 2 * GetGammaTauTau(Region, PiVal, _
                                                                     TauVal)) - GetGammaPiPi(Region, _
                                                                                             PiVal, _
                                                                                             TauVal, _
                                                                                             False)

                GetSpecificSpeedSound = GetGammaPi(Region, PiVal, TauVal, False) ^ 2 / _
                                        GetSpecificSpeedSound

            Case 2
                Call SetRegionInterpValues(Region, 0)

                PiVal = PVal / 1
                TauVal = 540 / TVal

                tempGammaPiTau = 1 + PiVal * GetGammaPi(Region, PiVal, _
                                                        TauVal, True) - _
                                 TauVal * PiVal * GetGammaPiTau(Region, PiVal, _
                                                                TauVal, True)

                ' Region 2 builds the denominator in two steps: numerator^2/(tau^2*gamma_tautau)
                ' here, then plus 1 - pi^2*gamma_pipi.
                GetSpecificSpeedSound = tempGammaPiTau ^ 2 / _
                                        (TauVal ^ 2 * GetGammaTauTau(Region, PiVal, _
                                                                     TauVal))

                GetSpecificSpeedSound = GetSpecificSpeedSound + _
                                        (1 - PiVal ^ 2 * GetGammaPiPi(Region, PiVal, _
                                                                      TauVal, True))

                ' 1 + 2*pi*gamma_pi + (pi*gamma_pi)^2 equals (1 + pi*gamma_pi)^2, which is 1 at pi
                ' = 0.
                TempPhiDeltaTau = 1 + 2 * PiVal * GetGammaPi(Region, PiVal, TauVal, True) + _
                                  PiVal ^ 2 * GetGammaPi(Region, PiVal, TauVal, True) ^ 2

                ' At pi = 0, with -tau^2*gamma_tautau = 4, the denominator is 1 - 1/4 = 0.75 and
                ' the result is 1.333, the ideal-gas ratio cp/cv.
                GetSpecificSpeedSound = TempPhiDeltaTau / GetSpecificSpeedSound

            Case 3
                Call SetRegionInterpValues(Region, 0)

                TauVal = 647.096 / TVal
                DeltaVal = Dval / 322

                ' Region 3 starts from 2*delta*phi_delta + delta^2*phi_deltadelta, the region 3 cp
                ' denominator. It then subtracts the squared cp numerator divided by
                ' tau^2*phi_tautau.
                GetSpecificSpeedSound = 2 * DeltaVal * GetPhiDelta(Region, TauVal, DeltaVal) + _
                                        DeltaVal ^ 2 * _
                                        GetPhiDeltaDelta(Region, TauVal, DeltaVal)

                tempGammaPiTau = DeltaVal * GetPhiDelta(Region, TauVal, DeltaVal) - _
                                 DeltaVal * TauVal * GetPhiDeltaTau(Region, TauVal, DeltaVal)

                TempPhiDeltaTau = TauVal ^ 2 * GetPhiTauTau(Region, TauVal, DeltaVal)

                GetSpecificSpeedSound = GetSpecificSpeedSound - tempGammaPiTau ^ 2 / _
                                        TempPhiDeltaTau

            Case 4
                Select Case stateSaturation
                    Case 0
                        If TVal <= T1max Then
                            Call SetRegionInterpValues(1, 0)
                            GetSpecificSpeedSound = GetSpecificSpeedSound(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            Call SetRegionInterpValues(3, 0)
                            GetSpecificSpeedSound = GetSpecificSpeedSound(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If
                    Case 1
                        Call SetRegionInterpValues(2, 0)
                        GetSpecificSpeedSound = GetSpecificSpeedSound(stateSaturation, 2, PVal, TVal, Dval, Qual)
                    Case Else
                        If TVal <= T1max Then
                            Call SetRegionInterpValues(1, 0)
                            Temp1 = GetSpecificSpeedSound(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            Call SetRegionInterpValues(3, 0)
                            Temp1 = GetSpecificSpeedSound(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If
                        Call SetRegionInterpValues(2, 0)
                        Temp2 = GetSpecificSpeedSound(stateSaturation, 2, PVal, TVal, Dval, Qual)
                        ' This blends the squared speed ratio, not the speed itself, linearly in
                        ' Qual.
                        GetSpecificSpeedSound = Temp1 + Qual * (Temp2 - Temp1)
                End Select

            Case 5
                Call SetRegionInterpValues(Region, 0)

                PiVal = PVal / 1
                TauVal = 1000 / TVal

                ' Region 5 repeats the region 2 speed-of-sound arithmetic with its own tau and
                ' coefficients.
                tempGammaPiTau = 1 + PiVal * GetGammaPi(Region, PiVal, _
                                                        TauVal, True) - _
                                 TauVal * PiVal * GetGammaPiTau(Region, PiVal, _
                                                                TauVal, True)

                GetSpecificSpeedSound = tempGammaPiTau ^ 2 / _
                                        (TauVal ^ 2 * GetGammaTauTau(Region, PiVal, _
                                                                     TauVal))

                GetSpecificSpeedSound = GetSpecificSpeedSound + _
                                        (1 - PiVal ^ 2 * GetGammaPiPi(Region, PiVal, _
                                                                      TauVal, True))

                TempPhiDeltaTau = 1 + 2 * PiVal * GetGammaPi(Region, PiVal, TauVal, True) + _
                                  PiVal ^ 2 * GetGammaPi(Region, PiVal, TauVal, True) ^ 2

                GetSpecificSpeedSound = TempPhiDeltaTau / GetSpecificSpeedSound
        End Select
    End Function


    Private Function GetSpecificInternalEnergy(ByRef stateSaturation As Integer, _
                                               ByRef Region As Integer, _
                                               ByRef PVal As Double, _
                                               ByRef TVal As Double, _
                                               ByRef Dval As Double, _
                                               ByRef Qual As Double) As Double

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim PiVal As Double
        Dim TauVal As Double
        Dim DeltaVal As Double
        Dim Temp1 As Double
        Dim Temp2 As Double

        Select Case Region
            Case 1
                Call SetRegionInterpValues(Region, 0)

                PiVal = PVal / PStar1
                TauVal = 1386 / TVal

                ' Region 1 u/(R*T) = tau*gamma_tau - pi*gamma_pi, built in two assignments to the
                ' function value.
                GetSpecificInternalEnergy = TauVal * _
                                            GetGammaTau(Region, PiVal, TauVal)

                GetSpecificInternalEnergy = GetSpecificInternalEnergy - _
                                            PiVal * GetGammaPi(Region, PiVal, _
                                                               TauVal, False)

            Case 2
                Call SetRegionInterpValues(Region, 0)

                PiVal = PVal / 1
                TauVal = 540 / TVal
                ' Region 2 uses the same two-term form; its gamma_tau includes the ideal-gas sum
                ' computed in GetGammaTau.
                GetSpecificInternalEnergy = TauVal * _
                                            GetGammaTau(Region, PiVal, TauVal)

                GetSpecificInternalEnergy = GetSpecificInternalEnergy - _
                                            PiVal * GetGammaPi(Region, PiVal, _
                                                               TauVal, False)

            Case 3
                Call SetRegionInterpValues(Region, 0)

                TauVal = 647.096 / TVal
                DeltaVal = Dval / 322

                ' Region 3 needs only tau*phi_tau; density enters through delta alone.
                GetSpecificInternalEnergy = TauVal * GetPhiTau(Region, TauVal, DeltaVal)

            Case 4
                Select Case stateSaturation
                    Case 0
                        If TVal <= T1max Then
                            Call SetRegionInterpValues(1, 0)
                            GetSpecificInternalEnergy = GetSpecificInternalEnergy(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            Call SetRegionInterpValues(3, 0)
                            GetSpecificInternalEnergy = GetSpecificInternalEnergy(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If
                    Case 1
                        Call SetRegionInterpValues(2, 0)
                        GetSpecificInternalEnergy = GetSpecificInternalEnergy(stateSaturation, 2, PVal, TVal, Dval, Qual)
                    Case Else
                        If TVal <= T1max Then
                            Call SetRegionInterpValues(1, 0)
                            Temp1 = GetSpecificInternalEnergy(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            Call SetRegionInterpValues(3, 0)
                            Temp1 = GetSpecificInternalEnergy(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If
                        Call SetRegionInterpValues(2, 0)
                        Temp2 = GetSpecificInternalEnergy(stateSaturation, 2, PVal, TVal, Dval, Qual)
                        ' Equivalent to (1 - Qual)*Temp1 + Qual*Temp2.
                        GetSpecificInternalEnergy = Temp1 + Qual * (Temp2 - Temp1)
                End Select

            Case 5
                Call SetRegionInterpValues(Region, 0)

                PiVal = PVal / 1
                TauVal = 1000 / TVal

                GetSpecificInternalEnergy = TauVal * _
                                            GetGammaTau(Region, PiVal, TauVal)

                GetSpecificInternalEnergy = GetSpecificInternalEnergy - _
                                            PiVal * GetGammaPi(Region, PiVal, _
                                                               TauVal, False)

        End Select
    End Function

    Private Function GetSpecificPressure(ByRef stateSaturation As Integer, _
                                         ByRef Region As Integer, _
                                         ByRef PVal As Double, _
                                         ByRef TVal As Double, _
                                         ByRef Dval As Double, _
                                         ByRef Qual As Double) As Double

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim TauVal As Double
        Dim DeltaVal As Double

        Select Case Region
            Case 1
            Case 2
            Case 3
                Call SetRegionInterpValues(Region, 0)

                TauVal = 647.096 / TVal
                DeltaVal = Dval / 322

                ' Region 3 gives p/(rho*R*T) = delta*phi_delta from density and temperature; PVal
                ' is not used.
                GetSpecificPressure = DeltaVal * _
                                      GetPhiDelta(Region, TauVal, DeltaVal)

            Case 4
            Case 5
        End Select
    End Function


    Private Function GetSpecificEntropy(ByRef stateSaturation As Integer, _
                                        ByRef Region As Integer, _
                                        ByRef PVal As Double, _
                                        ByRef TVal As Double, _
                                        ByRef Dval As Double, _
                                        ByRef Qual As Double) As Double

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim PiVal As Double
        Dim TauVal As Double
        Dim DeltaVal As Double
        Dim Temp1 As Double
        Dim Temp2 As Double

        Select Case Region
            Case 1
                Call SetRegionInterpValues(Region, 0)

                PiVal = PVal / PStar1
                TauVal = 1386 / TVal

                'Region 1 correlation has RGas const computation for gamma - don't include here

                GetSpecificEntropy = TauVal * _
                                     GetGammaTau(Region, PiVal, TauVal) - _
                                     GetGamma(Region, PiVal, TauVal)

            Case 2
                Call SetRegionInterpValues(Region, 0)

                PiVal = PVal / 1
                TauVal = 540 / TVal

                ' s/R = tau*gamma_tau - gamma, with GetGamma evaluated at the same pi and tau.
                GetSpecificEntropy = TauVal * _
                                     GetGammaTau(Region, PiVal, TauVal) - _
                                     GetGamma(Region, PiVal, TauVal)

            Case 3
                Call SetRegionInterpValues(Region, 0)

                ' Region 3 uses s/R = tau*phi_tau - phi, from density and temperature only.
                TauVal = 647.096 / TVal
                DeltaVal = Dval / 322

                'see ASME137 for expression for entropy in reduced later at end of molar section
                GetSpecificEntropy = TauVal * GetPhiTau(Region, TauVal, DeltaVal) - _
                                     GetPhi(Region, TauVal, DeltaVal)

            Case 4
                Select Case stateSaturation
                    Case 0
                        If TVal <= T1max Then
                            Call SetRegionInterpValues(1, 0)
                            GetSpecificEntropy = GetSpecificEntropy(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            Call SetRegionInterpValues(3, 0)
                            GetSpecificEntropy = GetSpecificEntropy(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If
                    Case 1
                        Call SetRegionInterpValues(2, 0)
                        GetSpecificEntropy = GetSpecificEntropy(stateSaturation, 2, PVal, TVal, Dval, Qual)
                    Case Else
                        If TVal <= T1max Then
                            Call SetRegionInterpValues(1, 0)
                            Temp1 = GetSpecificEntropy(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            Call SetRegionInterpValues(3, 0)
                            Temp1 = GetSpecificEntropy(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If
                        Call SetRegionInterpValues(2, 0)
                        Temp2 = GetSpecificEntropy(stateSaturation, 2, PVal, TVal, Dval, Qual)
                        ' Entropy is blended linearly in Qual, like the other properties.
                        GetSpecificEntropy = Temp1 + Qual * (Temp2 - Temp1)
                End Select

            Case 5
                Call SetRegionInterpValues(Region, 0)

                PiVal = PVal / 1
                TauVal = 1000 / TVal

                GetSpecificEntropy = TauVal * _
                                     GetGammaTau(Region, PiVal, TauVal) - _
                                     GetGamma(Region, PiVal, TauVal)

        End Select
    End Function



    'Called directly after the intial ASME routine.  This multiplies the values as needed (physical properties) to convert
    '  to user defined values.
    '
    Private Function GetASME97ResultsInUserUnits(ByRef PropVal As Single, ByRef PropType As Integer) As Single

        ' Starting from PropVal means any PropType with no case below, such as 5, 9, 10 or 11, is
        ' returned unchanged.
        Dim ReturnValue As Single
        ReturnValue = PropVal

        Select Case PropType
            Case 1
                ' Each factor is applied in Double and the product is narrowed back to Single,
                ' keeping about seven significant digits; case 2, for example, turns 100 into 180.
                ReturnValue = PropVal * 145.0377

            Case 2
                ReturnValue = PropVal * 1.8

            Case 4
                ReturnValue = PropVal * 0.06242796548856326
            ' Cases 3 and 7 share the factor 0.94781712/2.204623 ≈ 0.4299, so 100 becomes ≈ 42.99.
            ' Cases 6, 14 and 15 divide that by 1.8 again, giving ≈ 0.2388.
            Case 3, 7
                ReturnValue = PropVal * 0.94781712 / 2.204623
            Case 6, 14, 15
                ReturnValue = PropVal * 0.94781712 / 2.204623 / 1.8
            Case 13
                ReturnValue = PropVal * 0.6719690688969898
            Case 12
                ' The chained factor is ≈ 0.5782, so 10 becomes ≈ 5.782.
                ReturnValue = PropVal * 0.0009484516 * 3600 / 1.8 / 3.28084


            Case 16
                ReturnValue = PropVal * 3.28084
            ' Cases 8 and 17 are explicit identities and behave exactly like unlisted types.
            Case 8
                ReturnValue = PropVal
            Case 17
                ReturnValue = PropVal

        End Select

        GetASME97ResultsInUserUnits = ReturnValue
    End Function


    'Specific Gibb's Free Energy (kJ/kg*K)
    'NOTATION:
    'PI = P/P* P* = 16.53 MPa
    'T* = 1386 K
    'TAU = T*/T
    'sn's ---coeffs in Table 21
    'Ii's and Jj's ---coeffs in Table 21

    Private Function GetGammaTau(ByRef CurrentRegion As Integer, _
                                 ByRef PiVal As Double, _
                                 ByRef TauVal As Double) As Double
        ' Static memo of the last call: region, pi, tau and result persist between calls. The key
        ' leaves out the coefficient arrays, so the cache assumes a region's coefficients are
        ' identical on every load.
        Static CurrentRegionStore As Integer
        Static PiStore As Double
        Static TauStore As Double
        Static ReturnStore As Double


        Dim I As Integer
        Dim PartialSumGammaZero As Double
        Dim PartialSumGammaR As Double
        Dim ReturnValue As Double

        ' The comparison is exact Double equality, so pi or tau differing in the last bit forces a
        ' full recompute.
        If (CurrentRegion = CurrentRegionStore) And (PiVal = PiStore) And (TauVal = TauStore) Then
            GetGammaTau = ReturnStore

        Else        'must do calc again

            ' Only regions 1, 2 and 5 have sums. Any other region leaves ReturnValue at 0, and
            ' that 0 is cached like a real result.
            Select Case CurrentRegion
                Case 1
                    ReturnValue = 0 'initialize the summation
                    'summed = sum [Si(7.1 - PI)^Ii(TAU-TAU0)^Ji-1]
                    For I = 1 To NumInterpValues
                        ' Derivative of n*(7.1 - pi)^I*(tau - 1.222)^J term by term; at TVal = 300
                        ' the base tau - 1.222 is 3.398.
                        ReturnValue = ReturnValue + SmallN(I) * (7.1 - PiVal) ^ CapI(I) * CapJ(I) * (TauVal - 1.222) ^ (CapJ(I) - 1)
                    Next

                Case 2

                    PartialSumGammaZero = 0 'initialization per Excel spreadsheet formula
                    PartialSumGammaR = 0    'intialize per Excel spreadsheet formula

                    'partial sum for ideal gas equation first
                    For I = 1 To NumInterpValuesIdeal
                        ' The ideal-gas part uses the separate SmallNIdeal and CapJIdeal arrays,
                        ' counted by NumInterpValuesIdeal.
                        PartialSumGammaZero = PartialSumGammaZero + SmallNIdeal(I) * CapJIdeal(I) * TauVal ^ (CapJIdeal(I) - 1)
                    Next

                    'non-ideal equation part (2nd part)
                    For I = 1 To NumInterpValues
                        ' In the residual part tau is shifted by 0.5, so at 600 K tau = 0.9 and
                        ' the base is 0.4.
                        PartialSumGammaR = PartialSumGammaR + SmallN(I) * PiVal ^ CapI(I) * CapJ(I) * (TauVal - 0.5) ^ (CapJ(I) - 1)
                    Next

                    ReturnValue = PartialSumGammaZero + PartialSumGammaR

                Case 5

                    PartialSumGammaZero = 0 'initialization per Excel spreadsheet formula
                    PartialSumGammaR = 0    'intialize per Excel spreadsheet formula

                    'partial sum for ideal gas equation first
                    For I = 1 To NumInterpValuesIdeal
                        PartialSumGammaZero = PartialSumGammaZero + SmallNIdeal(I) * CapJIdeal(I) * TauVal ^ (CapJIdeal(I) - 1)
                    Next

                    'non-ideal equation part (2nd part)
                    For I = 1 To NumInterpValues
                        ' Region 5 uses the same two sums, but tau is unshifted in the residual
                        ' part.
                        PartialSumGammaR = PartialSumGammaR + SmallN(I) * PiVal ^ CapI(I) * CapJ(I) * (TauVal) ^ (CapJ(I) - 1)
                    Next

                    ReturnValue = PartialSumGammaZero + PartialSumGammaR


            End Select


            'store latest values into store variables (so doesn't have to be re-calculated)
            CurrentRegionStore = CurrentRegion
            ' The stores are written only after a full recompute, so a cache hit never changes
            ' them.
            PiStore = PiVal
            TauStore = TauVal
            ReturnStore = ReturnValue


            GetGammaTau = ReturnValue

        End If

    End Function

    ''' <summary>
    ''' Tau derivative of the region 3 Helmholtz sum, used by GetSpecificInternalEnergy and
    ''' GetSpecificEntropy. It keeps no cache and returns 0 for any region other than 3.
    ''' </summary>
    Private Function GetPhiTau(ByRef CurrentRegion As Integer, ByRef TauVal As Double, ByRef DeltaVal As Double) As Double


        Dim I As Integer
        Dim PartialSumPhiR As Double

        Select Case CurrentRegion
            Case 3
                'per Table 371
                PartialSumPhiR = 0
                'summation component
                For I = 2 To NumInterpValues
                    ' The sum starts at index 2, so coefficient 1 never enters; each term is
                    ' n*delta^I*J*tau^(J - 1).
                    PartialSumPhiR = PartialSumPhiR + SmallN(I) * DeltaVal ^ CapI(I) * CapJ(I) * TauVal ^ (CapJ(I) - 1)
                Next
                GetPhiTau = PartialSumPhiR

        End Select
    End Function

    ''' <summary>
    ''' Second tau derivative of gamma for regions 1, 2 and 5. It is cached like GetGammaTau but in
    ''' its own statics, so neither cache serves the other.
    ''' </summary>
    Private Function GetGammaTauTau(ByRef CurrentRegion As Integer, _
                                    ByRef PiVal As Double, _
                                    ByRef TauVal As Double) As Double
        'returns a double

        Static CurrentRegionStore As Integer
        Static PiStore As Double
        Static TauStore As Double
        Static ReturnStore As Double


        Dim I As Integer
        Dim PartialSumGammaZero As Double
        Dim PartialSumGammaR As Double
        Dim ReturnValue As Double

        If (CurrentRegion = CurrentRegionStore) And (PiVal = PiStore) And (TauVal = TauStore) Then
            GetGammaTauTau = ReturnStore

        Else

            Select Case CurrentRegion
                Case 1
                    ReturnValue = 0  'initialization - shows up in spreadsheet
                    'double partial derivative of Gamma for region 1
                    'summation for gamma total in region 1
                    For I = 1 To NumInterpValues
                        ' Each term is n*(7.1 - pi)^I*J*(J - 1)*(tau - 1.222)^(J - 2); terms with
                        ' J = 0 or 1 contribute zero while the base is nonzero.
                        ReturnValue = ReturnValue + SmallN(I) * (7.1 - PiVal) ^ CapI(I) * _
                                      CapJ(I) * (CapJ(I) - 1) * (TauVal - 1.222) ^ (CapJ(I) - 2)
                    Next

                Case 2
                    'initialization per Excel spreadsheet formula
                    PartialSumGammaZero = 0
                    PartialSumGammaR = 0


                    'summation needed:
                    'partial sum for ideal gas equation first
                    For I = 1 To NumInterpValuesIdeal
                        ' Ideal-gas second derivative n0*J0*(J0 - 1)*tau^(J0 - 2).
                        PartialSumGammaZero = PartialSumGammaZero + SmallNIdeal(I) * _
                                              CapJIdeal(I) * (CapJIdeal(I) - 1) * TauVal ^ (CapJIdeal(I) - 2)
                    Next

                    'non-ideal equation part (2nd part)
                    For I = 1 To NumInterpValues
                        PartialSumGammaR = PartialSumGammaR + SmallN(I) * PiVal ^ CapI(I) * _
                                           CapJ(I) * (CapJ(I) - 1) * (TauVal - 0.5) ^ (CapJ(I) - 2)
                    Next

                    ReturnValue = PartialSumGammaZero + PartialSumGammaR

                Case 5

                    'initialization per Excel spreadsheet formula
                    PartialSumGammaZero = 0
                    PartialSumGammaR = 0

                    'summation needed:
                    'partial sum for ideal gas equation first
                    For I = 1 To NumInterpValuesIdeal
                        PartialSumGammaZero = PartialSumGammaZero + SmallNIdeal(I) * _
                                              CapJIdeal(I) * (CapJIdeal(I) - 1) * TauVal ^ (CapJIdeal(I) - 2)
                    Next

                    'partial sum for non-ideal equation second
                    For I = 1 To NumInterpValues
                        ' The region 5 residual part again uses unshifted tau.
                        PartialSumGammaR = PartialSumGammaR + SmallN(I) * PiVal ^ CapI(I) * _
                                           CapJ(I) * (CapJ(I) - 1) * TauVal ^ (CapJ(I) - 2)
                    Next

                    ReturnValue = PartialSumGammaZero + PartialSumGammaR

            End Select

            ' This records the key and result so a repeat call with the same region, pi and tau
            ' skips both sums.
            CurrentRegionStore = CurrentRegion
            PiStore = PiVal
            TauStore = TauVal
            ReturnStore = ReturnValue


            'The above is to check if Tau Vals calculated repeatedly - if so use old value - moderate improvement
            GetGammaTauTau = ReturnValue
        End If

    End Function


    ''' <summary>
    ''' Second tau derivative of the region 3 sum, used by the region 3 cp, cv and speed-of-sound
    ''' formulas. It keeps no cache and returns 0 for any other region.
    ''' </summary>
    Private Function GetPhiTauTau(ByRef CurrentRegion As Integer, ByRef TauVal As Double, ByRef DeltaVal As Double) As Double
        'returns a double

        Dim I As Integer
        Dim PartialSumPhiR As Double

        Select Case CurrentRegion
            Case 3
                PartialSumPhiR = 0
                'summation component
                For I = 2 To NumInterpValues
                    ' This also starts at index 2; each term is n*delta^I*J*(J - 1)*tau^(J - 2).
                    PartialSumPhiR = PartialSumPhiR + SmallN(I) * DeltaVal ^ CapI(I) * _
                                          CapJ(I) * (CapJ(I) - 1) * TauVal ^ (CapJ(I) - 2)
                Next

                GetPhiTauTau = PartialSumPhiR
        End Select
    End Function
End Module
