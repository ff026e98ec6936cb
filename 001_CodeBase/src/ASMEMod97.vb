Imports RKS = CodeBase.GlobalConstants
Imports RKM = CodeBase.MathConstants
Imports RKF = CodeBase.FLUID
Imports RKD = CodeBase.DataStructures
Imports RKU = CodeBase.UNITS
Imports RKC = CodeBase.COMMON
Imports RKAB = CodeBase.AntoineBoiling
Imports RKPT = CodeBase.PTXLOOKUPTABLE
Imports RKTC = CodeBase.TXCondensabilityLOOKUPTABLE
Imports RKGL = CodeBase.GlobalMod
Imports RKN = CodeBase.CommonNumbers
Partial Module ASMEMod97
    Private NumInterpValues As Integer
    '   SmallN() - ASME BPVC Constant that is dependent only on Region and Index number
    '   CapI() - ASME BPVC Constant that is dependent only on Region and Index number
    '   CapJ() - ASME BPVC Constant that is dependent only on Region and Index number
    Private CapI() As Integer
    Private CapJ() As Integer
    Private SmallN() As Double
    Private NumInterpValuesIdeal As Integer
    '   CapJIdeal() - ASME BPVC Constant that is dependent only on Region and Index number
    '   SmallNIdeal() - ASME BPVC Constant that is dependent only on Region and Index number
    Private CapJIdeal() As Integer
    Private SmallNIdeal() As Double
    Private CurrentInterpValRegion As Integer
    Private NumBackwardEqConstantValues As Integer
    Private CapI_bw() As Integer
    Private CapJ_bw() As Integer
    Private SmallN_bw() As Double
    Private CapIreal_bw() As Double

    ''' <summary>
    ''' VC is 1/Dc, that is 1/322, and TStar3 and DStar3 repeat TC and Dc. Changing one of these
    ''' without the others breaks that match.
    ''' </summary>
    Private Const TC As Double = 647.096
    Private Const PC As Double = 22.064
    Private Const Dc As Double = 322.0
    Private Const VC As Double = 0.003105590062111801
    Private Const HC As Double = 2087.5
    Private Const SC As Double = 4.41202148223476

    '   TMIN - ASME BPVC Min (K)
    '   TMAX - ASME BPVC Max Temperature (K)
    '   T5max  (K) not specified elsewhere - Temp limit for Region 5  in ASME 97
    Private Const TMIN As Double = 273.15
    Private Const TMAX As Double = 1073.15
    Private Const T5max As Double = 2273.15

    Private Const T1max As Double = 623.15
    Private Const T23max As Double = 863.15

    '   PMIN - ASME BPVC min pressure (MPa)
    '   PMAX - ASME BPVC Max Pressure (MPa)
    '   P5max - ASME BPVC max pressure (MPa) for Region 5  - currently not spec elsewhere
    Private Const PMIN As Double = 0.0006112
    Private Const PMAX As Double = 100.0
    Private Const P5max As Double = 10.0

    '   Although not stated, the value for P3Min was selected such that the smallest
    '   Region 3 core pressure was for TMAX_3 (Tc). The equation was recursively solved to
    '   determine the Region 3 constraint (R3_PMIN)
    Private Const P3Min As Double = 16.529

    '   SvMax - Value is set to the Specific Volume of the Core at Pmin
    Private Const SvMax As Double = 9.1558

    '   SfMin - This value is from Rev. 2.7 document
    Private Const Sfmin As Double = -0.0002
    Private Const VvMax As Double = 206.14
    Private Const VfMin As Double = 0.0010002
    Private Const HvMax As Double = 2803.3
    Private Const T_HvMax As Double = 508.15
    Private Const HfMin As Double = -0.042
    Private Const HvatTmin As Double = 2500.9
    ''' <summary>
    ''' Rgas is in kJ/(kg K). This unit is why the property results are scaled by /1000 or *1000.
    ''' </summary>
    Private Const Rgas As Double = 0.461526


    Private ErrorFlag As Boolean
    Private ErrorNumber As Integer
    '   SmallN2b2c_1 through SmallN2b2c_3 and SmallN2a2b_1 through SmallN2a2b_4 are the
    '   constant values used in the call to the Subregion 2b2c boundary equation Backward
    '   Equation for Pressure to determine the temperature as a function of pressure. The
    '   Subregion 2b2c equation is used to compute the temperature as a function of pressure
    '   and the enthalpy in subregion 2b is compared to this result to determine in which subregion the
    '   point lies
    Private Const SmallN2b2c_1 As Double = 0.905842785147230E+03
    Private Const SmallN2b2c_2 As Double = -0.679557863992410E+00
    Private Const SmallN2b2c_3 As Double = 0.128090027301360E-03

    Private Const SmallN2a2b_1 As Double = -0.349898083432139E+04
    Private Const SmallN2a2b_2 As Double = 0.257560716905876E+04
    Private Const SmallN2a2b_3 As Double = -0.421073558227969E+03
    Private Const SmallN2a2b_4 As Double = 0.276349063799944E+02
    Private Const SmallN3a3b_1 As Double = 0.201464004206875E+04
    Private Const SmallN3a3b_2 As Double = 0.374696550136983E+01
    Private Const SmallN3a3b_3 As Double = -0.219921901054187E-01
    Private Const SmallN3a3b_4 As Double = 0.875131686009950E-04
    ''' <summary>
    ''' Region 1 uses PiVal = P/16.53 and TauVal = 1386/T. For example, 3 MPa and 300 K give 0.1815
    ''' and 4.62.
    ''' </summary>
    Private Const PStar1 As Double = 16.53
    Private Const TStar1 As Integer = 1386

    Private Const PStar1_BWPH As Double = 1.0
    Private Const TStar1_BWPH As Double = 1.0
    Private Const HStar1_BWPH As Integer = 2500

    Private Const PStar1_BWPS As Double = 1.0
    '   PStar1_BWPS, TStar1_BWPS, and SStar1_BWPS - *HFCLG* Varaibles used for entropy backward eq
    Private Const TStar1_BWPS As Double = 1.0
    Private Const SStar1_BWPS As Double = 1.0

    ''' <summary>
    ''' Region 2 uses PiVal = P/1 MPa and TauVal = 540/T.
    ''' </summary>
    Private Const PStar2 As Double = 1.0
    Private Const TStar2 As Integer = 540
    Private Const PStar2_BWPH As Double = 1.0
    Private Const TStar2_BWPH As Double = 1.0
    Private Const HStar2_BWPH As Integer = 2000

    Private Const PStar2_BWPS2a As Double = 1.0
    '   PStar2_BWPS2a, TStar2_BWPS2a, and SStar2_BWPS2a - *HFCLG* Varaibles used for entropy backward eq
    Private Const TStar2_BWPS2a As Double = 1.0
    Private Const SStar2_BWPS2a As Double = 2.0

    Private Const PStar2_BWPS2b As Double = 1.0
    '   PStar2_BWPS2b, TStar2_BWPS2b, and SStar2_BWPS2b - *HFCLG* Varaibles used for entropy backward eq
    Private Const TStar2_BWPS2b As Double = 1.0
    Private Const SStar2_BWPS2b As Double = 0.7853

    Private Const PStar2_BWPS2c As Double = 1.0
    '   PStar2_BWPS2c, TStar2_BWPS2c, and SStar2_BWPS2c - *HFCLG* Varaibles used for entropy backward eq
    Private Const TStar2_BWPS2c As Double = 1.0
    Private Const SStar2_BWPS2c As Double = 2.9251

    Private Const PStar1_BWHS As Double = 100.0
    Private Const HStar1_BWHS As Double = 3400
    Private Const SStar1_BWHS As Double = 7.6

    Private Const PStar2_BWHS2a As Double = 4.0
    Private Const HStar2_BWHS2a As Double = 4200
    Private Const SStar2_BWHS2a As Double = 12.0

    Private Const PStar2_BWHS2b As Double = 100.0
    Private Const HStar2_BWHS2b As Double = 4100
    Private Const SStar2_BWHS2b As Double = 7.9

    Private Const PStar2_BWHS2c As Double = 100.0
    Private Const HStar2_BWHS2c As Double = 3500
    Private Const SStar2_BWHS2c As Double = 5.9

    Private Const PStar3_BWHS3a As Double = 99.0
    Private Const HStar3_BWHS3a As Double = 2300
    Private Const SStar3_BWHS3a As Double = 4.4

    Private Const PStar3_BWHS3b As Double = 16.6
    Private Const HStar3_BWHS3b As Double = 2800
    Private Const SStar3_BWHS3b As Double = 5.3

    '   PStar3_BWPHa, TStar3_BWPHa, and HStar3_BWPHa  - Values used for backward equation
    '   in subregion 3a ph Region 3 inverse backward equations
    Private Const PStar3_BWPHa As Double = 100.0
    Private Const TStar3_BWPHa As Double = 760
    Private Const HStar3_BWPHa As Double = 2300


    '   PStar3_BWPHb, HStar3_BWPHb, and TStar3_BWPHb  - Values used for backward equation
    '   in subregion 3b ph Region 3 inverse backward equations
    Private Const PStar3_BWPHb As Double = 100.0
    Private Const TStar3_BWPHb As Double = 860
    Private Const HStar3_BWPHb As Double = 2800

    '   PStar3_BWVPHa and HStar3_BWVPHa  - Values used for backward equation
    '   in subregion 3a VpH Region 3 inverse backward equations
    Private Const PStar3_BWVPHa As Double = 100.0
    Private Const VStar3_BWVPHa As Double = 0.0028
    Private Const HStar3_BWVPHa As Double = 2100

    '   VStar3_BWVPHb, HStar3_BWVPHb, and PStar3_BWVPHb  - Values used for backward equation
    '   in subregion 3b VpH Region 3 inverse backward equations
    Private Const PStar3_BWVPHb As Double = 100.0
    Private Const VStar3_BWVPHb As Double = 0.0088
    Private Const HStar3_BWVPHb As Double = 2800

    '   PStar3_BWPS3a, TStar3_BWPS3a, and SStar3_BWPS3a  - Values used for backward equation
    '   in subregion 3a pS Region 3 inverse backward equations
    Private Const PStar3_BWPS3a As Double = 100.0
    Private Const TStar3_BWPS3a As Double = 760
    Private Const SStar3_BWPS3a As Double = 4.4

    '   PStar3_BWPS3b, TStar3_BWPS3b, and SStar3_BWPS3b  - Values used for backward equation
    '   in subregion 3b pS Region 3 inverse backward equations
    Private Const PStar3_BWPS3b As Double = 100.0
    Private Const TStar3_BWPS3b As Double = 860
    Private Const SStar3_BWPS3b As Double = 5.3

    '   PStar3_BWVPSa, VStar3_BWVPSa, and SStar3_BWVPSa  - Values used for backward equation
    '   in subregion 3a VpS Region 3 inverse backward equations
    Private Const PStar3_BWVPSa As Double = 100.0
    Private Const VStar3_BWVPSa As Double = 0.0028
    Private Const SStar3_BWVPSa As Double = 4.4

    '   PStar3_BWVPSb, VStar3_BWVPSb, and SStar3_BWVPSb  - Values used for backward equation
    '   in subregion 3b VpS Region 3 inverse backward equations
    Private Const PStar3_BWVPSb As Double = 100.0
    Private Const VStar3_BWVPSb As Double = 0.0088
    Private Const SStar3_BWVPSb As Double = 5.3

    Private Const TStar3 As Double = 647.096
    Private Const DStar3 As Double = 322.0

    ''' <summary>
    ''' Region 5 uses PiVal = P/1 MPa and TauVal = 1000/T.
    ''' </summary>
    Private Const PStar5 As Double = 1.0
    Private Const TStar5 As Integer = 1000


    Public Sub CalcSteamCalcTempLimits(ByRef FluidPhase As Integer, ByRef DPressure As Double, ByRef LocalMaxTemperature As Single, ByRef LocalMinTemperature As Single)
        '   Returns the minimum and maximum temperature (R) for the given pressure.
        '   For FluidPhase 0 the maximum temperature is the saturated liquid temperature
        '   at the pressure and the minimum temperature is 491.67 R. Otherwise the
        '   maximum temperature is 1931.67 R above 1450 psia and 4091.67 R at or below
        '   it, and the minimum temperature is the saturated vapor temperature.
        If FluidPhase = 0 Then
            LocalMaxTemperature = _
                RKF.SteamCalcProp(RKF.stmcalcPropEnum.stmcalcPressure, RKF.stmcalcPropEnum.stmcalcSaturatedLiquid, RKF.stmcalcPropEnum.stmcalcTemperature, _
                                  DPressure, 0.0#, FluidPhase, False, 1)

            ' 491.67 R is TMIN (273.15 K) times 1.8.
            LocalMinTemperature = CSng(491.67)
        Else
            ' DPressure is in psia, and 1450 psia is about 10 MPa, the P5max limit. Above it the
            ' cap is TMAX (1073.15 K = 1931.67 R); at or below it the cap is T5max (2273.15 K =
            ' 4091.67 R).
            If DPressure > 1450 Then
                LocalMaxTemperature = 1931.67!
            Else
                LocalMaxTemperature = 4091.67!
            End If

            LocalMinTemperature = _
                RKF.SteamCalcProp(RKF.stmcalcPropEnum.stmcalcPressure, RKF.stmcalcPropEnum.stmcalcSaturatedVapor, RKF.stmcalcPropEnum.stmcalcTemperature, _
                                  DPressure, 0.0#, FluidPhase, False, 1)
        End If
    End Sub

    Private Function GetGamma(ByRef CurrentRegion As Integer, ByRef PiVal As Double, ByRef TauVal As Double) As Double
        '   Calculations of this fucntion are also available in the IAPWS document on the basic
        '   equations.
        '   This function returns the dimensionless Gibbs function for the specified region
        '   as a function of the reduced pressure (PiVal) and the inverse reduced
        '   temperature (TauVal).
        'Static Variables
        Static LastCalculatedPress As Double
        Static LastCalculatedTemp As Double
        Static LastCalculatedValue As Double
        Static LastCalculatedRegion As Integer

        'Local Variables
        Dim Index As Integer
        Dim SumExpression1 As Double
        Dim SumExpression2 As Double
        Dim CalculatedValue As Double

        ' The cache check compares only region, PiVal and TauVal, not the coefficient arrays. The
        ' arrays must therefore already match CurrentRegion whenever the arguments change.
        If CurrentRegion = LastCalculatedRegion And PiVal = LastCalculatedPress And TauVal = LastCalculatedTemp Then
            GetGamma = LastCalculatedValue
        Else
            Select Case CurrentRegion
                Case 1
                    SumExpression1 = 0.0#
                    For Index = 1 To NumInterpValues
                        SumExpression1 = SumExpression1 + SmallN(Index) * (7.1 - PiVal) ^ CapI(Index) * (TauVal - 1.222) ^ CapJ(Index)
                    Next

                    CalculatedValue = SumExpression1
                Case 2
                    SumExpression1 = Math.Log(PiVal)
                    For Index = 1 To NumInterpValuesIdeal
                        SumExpression1 = SumExpression1 + SmallNIdeal(Index) * TauVal ^ CapJIdeal(Index)
                    Next

                    SumExpression2 = 0.0#
                    For Index = 1 To NumInterpValues
                        ' The Region 2 residual shifts Tau by 0.5, while the Region 5 residual
                        ' uses Tau unshifted.
                        SumExpression2 = SumExpression2 + SmallN(Index) * PiVal ^ CapI(Index) * ((TauVal - 0.5) ^ CapJ(Index))
                    Next
                    CalculatedValue = SumExpression1 + SumExpression2
                Case 5
                    SumExpression1 = Math.Log(PiVal)
                    For Index = 1 To NumInterpValuesIdeal
                        SumExpression1 = SumExpression1 + SmallNIdeal(Index) * TauVal ^ CapJIdeal(Index)
                    Next

                    SumExpression2 = 0.0#
                    For Index = 1 To NumInterpValues
                        SumExpression2 = SumExpression2 + SmallN(Index) * PiVal ^ CapI(Index) * TauVal ^ CapJ(Index)
                    Next
                    CalculatedValue = SumExpression1 + SumExpression2
            End Select
            GetGamma = CalculatedValue
            LastCalculatedRegion = CurrentRegion
            LastCalculatedPress = PiVal
            LastCalculatedTemp = TauVal
            LastCalculatedValue = CalculatedValue
        End If
    End Function
    Private Function GetPhi(ByRef CurrentRegion As Integer, ByRef TauVal As Double, ByRef DeltaVal As Double) As Double
        '   This function returns the phi
        'Local Variables
        Dim Index As Integer
        Dim CalculatedValue As Double

        Select Case CurrentRegion
            Case 3
                ' The first coefficient multiplies ln(DeltaVal) rather than a power term, so the
                ' sum starts at index 2. DeltaVal must be positive.
                CalculatedValue = SmallN(1) * Math.Log(DeltaVal)
                For Index = 2 To NumInterpValues
                    CalculatedValue = CalculatedValue + SmallN(Index) * DeltaVal ^ CapI(Index) * TauVal ^ CapJ(Index)
                Next

        End Select

        GetPhi = CalculatedValue
    End Function
    Private Function GetGammaPi(ByRef CurrentRegion As Integer, _
  ByRef PiVal As Double, ByRef TauVal As Double, _
  Optional ByRef ResidualOnly As Boolean = False) As Double
        '   This function returns the first derivitive of the Gibbs function with respect to PiVal
        'Static Variables
        Static LastCalculatedPress As Double
        Static LastCalculatedTemp As Double
        Static LastCalculatedResidualOnly As Boolean
        Static LastCalculatedValue As Double
        Static LastCalculatedRegion As Integer

        'Local Variables
        Dim Index As Integer
        Dim SumExpression1 As Double
        Dim SumExpression2 As Double
        Dim CalculatedValue As Double

        If CurrentRegion = LastCalculatedRegion And PiVal = LastCalculatedPress And TauVal = LastCalculatedTemp And ResidualOnly = LastCalculatedResidualOnly Then
            GetGammaPi = LastCalculatedValue
        Else
            Select Case CurrentRegion
                Case 1
                    SumExpression1 = 0.0#
                    For Index = 1 To NumInterpValues
                        SumExpression1 = SumExpression1 - SmallN(Index) * CapI(Index) * (7.1 - PiVal) ^ (CapI(Index) - 1) * (TauVal - 1.222) ^ CapJ(Index)
                    Next

                    CalculatedValue = SumExpression1

                Case 2
                    ' The ideal part ln(PiVal) differentiates to 1/PiVal, so PiVal must be
                    ' nonzero.
                    SumExpression1 = 1.0# / PiVal
                    SumExpression2 = 0.0#
                    For Index = 1 To NumInterpValues
                        SumExpression2 = SumExpression2 + SmallN(Index) * CapI(Index) * PiVal ^ (CapI(Index) - 1) * (TauVal - 0.5) ^ CapJ(Index)
                    Next
                    If ResidualOnly Then
                        CalculatedValue = SumExpression2
                    Else
                        CalculatedValue = SumExpression1 + SumExpression2
                    End If

                Case 5
                    SumExpression1 = 1.0# / PiVal
                    SumExpression2 = 0.0#
                    For Index = 1 To NumInterpValues
                        SumExpression2 = SumExpression2 + SmallN(Index) * CapI(Index) * PiVal ^ (CapI(Index) - 1) * TauVal ^ CapJ(Index)
                    Next
                    If ResidualOnly Then
                        CalculatedValue = SumExpression2
                    Else
                        CalculatedValue = SumExpression1 + SumExpression2
                    End If

            End Select

            GetGammaPi = CalculatedValue
            LastCalculatedRegion = CurrentRegion
            LastCalculatedPress = PiVal
            LastCalculatedTemp = TauVal
            LastCalculatedResidualOnly = ResidualOnly
            LastCalculatedValue = CalculatedValue
        End If
    End Function
    Private Function GetPhiDelta(ByRef CurrentRegion As Integer, _
                                 ByRef TauVal As Double, _
                                 ByRef DeltaVal As Double) As Double
        '   THis function returns the first derivitive of the phi with respect to DeltaVal
        'Local Variables
        Dim Index As Integer
        Dim SumExpression1 As Double
        Dim CalculatedValue As Double

        Select Case CurrentRegion
            Case 3
                ' The derivative of n1*ln(DeltaVal) with respect to DeltaVal is n1/DeltaVal.
                SumExpression1 = SmallN(1) / DeltaVal
                For Index = 2 To NumInterpValues
                    SumExpression1 = SumExpression1 + SmallN(Index) * CapI(Index) * _
                        DeltaVal ^ (CapI(Index) - 1) * TauVal ^ CapJ(Index)
                Next
                CalculatedValue = SumExpression1

        End Select

        GetPhiDelta = CalculatedValue

    End Function
    Private Function GetGammaPiTau(ByRef CurrentRegion As Integer, _
      ByRef PiVal As Double, ByRef TauVal As Double, _
      Optional ByRef ResidualOnly As Boolean = False) As Double
        '   This function returns the second derivitive of the Gibbs function with respect to PiVal and TauVal
        'Static Variables
        Static LastCalculatedTauVal As Double
        Static LastCalculatedPiVal As Double
        Static LastCalculatedResidualOnly As Boolean
        Static LastCalculatedValue As Double
        Static LastCalculatedCurrentRegion As Integer

        'Local Variables
        Dim Index As Integer
        Dim SumExpression1 As Double
        Dim SumExpression2 As Double
        Dim CalculatedValue As Double

        If CurrentRegion = LastCalculatedCurrentRegion And PiVal = LastCalculatedPiVal And TauVal = LastCalculatedTauVal And ResidualOnly = LastCalculatedResidualOnly Then
            GetGammaPiTau = LastCalculatedValue
        Else
            Select Case CurrentRegion
                Case 1
                    SumExpression1 = 0.0#
                    For Index = 1 To NumInterpValues
                        SumExpression1 = SumExpression1 - SmallN(Index) * CapI(Index) * (7.1 - PiVal) ^ (CapI(Index) - 1) * CapJ(Index) * (TauVal - 1.222) ^ (CapJ(Index) - 1)
                    Next

                    CalculatedValue = SumExpression1

                Case 2
                    ' The ideal-gas part, ln(PiVal) plus the sum of n0*Tau^J0, has zero mixed
                    ' derivative. Only the residual sum contributes, so ResidualOnly gives the
                    ' same value.
                    SumExpression1 = 0.0#
                    SumExpression2 = 0.0#
                    For Index = 1 To NumInterpValues
                        SumExpression2 = SumExpression2 + SmallN(Index) * CapI(Index) * PiVal ^ (CapI(Index) - 1) * CapJ(Index) * (TauVal - 0.5) ^ (CapJ(Index) - 1)
                    Next
                    If ResidualOnly Then
                        CalculatedValue = SumExpression2
                    Else
                        CalculatedValue = SumExpression1 + SumExpression2
                    End If

                Case 5
                    SumExpression1 = 0.0#
                    SumExpression2 = 0.0#
                    For Index = 1 To NumInterpValues
                        SumExpression2 = SumExpression2 + SmallN(Index) * CapI(Index) * PiVal ^ (CapI(Index) - 1) * CapJ(Index) * TauVal ^ (CapJ(Index) - 1)
                    Next

                    If ResidualOnly = True Then
                        CalculatedValue = SumExpression2
                    Else
                        CalculatedValue = SumExpression1 + SumExpression2
                    End If

            End Select
            GetGammaPiTau = CalculatedValue
            LastCalculatedCurrentRegion = CurrentRegion
            LastCalculatedPiVal = PiVal
            LastCalculatedTauVal = TauVal
            LastCalculatedResidualOnly = ResidualOnly
            LastCalculatedValue = CalculatedValue
        End If
    End Function
    Private Function GetPhiDeltaTau(ByRef CurrentRegion As Integer, _
      ByRef TauVal As Double, ByRef DeltaVal As Double) As Double
        '   This function returns the second derivitive of the phi with respect to DeltaVal and TauVal
        'Local Variables
        Dim Index As Integer
        Dim SumExpression1 As Double
        Dim CalculatedValue As Double

        Select Case CurrentRegion
            Case 3
                ' The ln(DeltaVal) term has no Tau dependence, so it drops out of the mixed
                ' derivative and the sum starts from 0 at index 2.
                SumExpression1 = 0.0#
                For Index = 2 To NumInterpValues
                    SumExpression1 = SumExpression1 + SmallN(Index) * CapI(Index) * _
                        DeltaVal ^ (CapI(Index) - 1) * CapJ(Index) * TauVal ^ (CapJ(Index) - 1)
                Next

                CalculatedValue = SumExpression1

        End Select
        GetPhiDeltaTau = CalculatedValue
    End Function
    Private Function GetGammaPiPi(ByRef CurrentRegion As Integer, _
      ByRef PiVal As Double, ByRef TauVal As Double, _
      Optional ByRef ResidualOnly As Boolean = False) As Double
        '   This function returns the second derivitive of the Gibbs function with respect to PiVal
        'Local Variables
        Dim Index As Integer
        Dim SumExpression1 As Double
        Dim SumExpression2 As Double
        Dim CalculatedValue As Double

        Select Case CurrentRegion
            Case 1
                ' Differentiating (7.1 - PiVal)^(I-1) again brings a second minus sign, so the
                ' terms are added.
                SumExpression1 = 0.0#
                For Index = 1 To NumInterpValues
                    SumExpression1 = SumExpression1 + SmallN(Index) * CapI(Index) * (CapI(Index) - 1) * (7.1 - PiVal) ^ (CapI(Index) - 2) * (TauVal - 1.222) ^ CapJ(Index)
                Next
                CalculatedValue = SumExpression1

            Case 2, 5
                ' The ideal part 1/PiVal of GetGammaPi differentiates to -1/PiVal^2.
                SumExpression1 = -1.0# / PiVal ^ 2
                SumExpression2 = 0.0#
                For Index = 1 To NumInterpValues
                    If CurrentRegion = 2 Then
                        SumExpression2 = SumExpression2 + SmallN(Index) * CapI(Index) * (CapI(Index) - 1) * PiVal ^ (CapI(Index) - 2) * (TauVal - 0.5) ^ CapJ(Index)
                    Else
                        SumExpression2 = SumExpression2 + SmallN(Index) * CapI(Index) * (CapI(Index) - 1) * PiVal ^ (CapI(Index) - 2) * TauVal ^ CapJ(Index)
                    End If
                Next
                If ResidualOnly Then
                    CalculatedValue = SumExpression2
                Else
                    CalculatedValue = SumExpression1 + SumExpression2
                End If

        End Select
        GetGammaPiPi = CalculatedValue
    End Function
    Private Function GetPhiDeltaDelta(ByRef CurrentRegion As Integer, _
      ByRef TauVal As Double, ByRef DeltaVal As Double) As Double
        '   This function returns the second derivitive of the phi with respect to DeltaVal
        'Local Variables
        Dim Index As Integer
        Dim SumExpression1 As Double
        Dim CalculatedValue As Double

        Select Case CurrentRegion
            Case 3
                ' The n1/DeltaVal term of GetPhiDelta differentiates to -n1/DeltaVal^2.
                SumExpression1 = -SmallN(1) / DeltaVal ^ 2
                For Index = 2 To NumInterpValues
                    SumExpression1 = SumExpression1 + SmallN(Index) * CapI(Index) * (CapI(Index) - 1) * _
                        DeltaVal ^ (CapI(Index) - 2) * TauVal ^ CapJ(Index)
                Next
                CalculatedValue = SumExpression1

        End Select
        GetPhiDeltaDelta = CalculatedValue
    End Function
    Private Function GetASME97PropertyResults(ByRef Index As Integer, ByRef stateSaturation As Integer, _
                                              ByRef Region As Integer, ByRef PVal As Double, _
                                              ByRef TVal As Double, ByRef Dval As Double, _
                                              ByRef Qual As Double) As Double

        ' In EXE_Mode a runtime error moves on to the next statement. A failing step leaves the
        ' return value at its last assignment, which starts at 0.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        Dim LocalDensity As Double

        Select Case Index
            Case 1

                '   Outside Region 3 the pressure is given; in Region 3 it is computed
                '   from the density and temperature.
                If Region <> 3 Then
                    GetASME97PropertyResults = PVal
                Else
                    ' Dval*Rgas*TVal is kg/m^3 times kJ/(kg K) times K, which gives kPa, and /1000
                    ' converts to MPa. At Dval 322 and 647.096 K this factor is about 96.17 MPa.
                    GetASME97PropertyResults = GetSpecificPressure(stateSaturation, Region, PVal, TVal, Dval, Qual) * _
                        Dval * Rgas * TVal / 1000.0#
                End If

            Case 2

                GetASME97PropertyResults = TVal

            ' And binds tighter than Or, so this reads Region = 3 Or (Region = 4 And TVal >=
            ' T1max). Region 4 below T1max falls through to the computed volume. The same
            ' precedence applies in the Case 5, 12 and 13 tests.
            Case 4
                '   Density
                If Region = 3 Or Region = 4 And TVal >= T1max Then
                    '   Density is given in Region 3 and in Region 4 above T1max
                    GetASME97PropertyResults = Dval
                Else
                    ' Dimensionless volume times Rgas*TVal/PVal has units of kJ/(kg MPa), which
                    ' equals 1e-3 m^3/kg, hence the /1000. At 300 K and 3 MPa the factor is
                    ' 0.461526*300/3/1000 = 0.0461526 m^3/kg.
                    GetASME97PropertyResults = _
                        GetSpecificVolume(stateSaturation, Region, PVal, TVal, Dval, Qual) * Rgas * TVal / PVal / 1000.0
                    GetASME97PropertyResults = 1 / GetASME97PropertyResults
                End If

            ' In Region 3, or Region 4 at or above T1max, a Dval of zero gives an infinite volume
            ' from the Double division.
            Case 5
                '   Specific Volume
                If Region = 3 Or Region = 4 And TVal >= T1max Then
                    '   Defaults to 1/Dval since in Region 3 density is given
                    GetASME97PropertyResults = 1 / Dval
                Else
                    GetASME97PropertyResults = _
                        GetSpecificVolume(stateSaturation, Region, PVal, TVal, Dval, Qual) * Rgas * TVal / PVal / 1000.0
                End If

            ' Entropy is dimensionless s/R, so it is scaled by Rgas only, giving kJ/(kg K).
            Case 6
                '   Specific Entropy
                GetASME97PropertyResults = GetSpecificEntropy(stateSaturation, Region, PVal, TVal, Dval, Qual) * Rgas

            ' Internal energy and enthalpy are dimensionless per R*T, so both are scaled by
            ' Rgas*TVal, giving kJ/kg.
            Case 7
                '   Specific Internal Energy
                GetASME97PropertyResults = GetSpecificInternalEnergy(stateSaturation, Region, PVal, TVal, Dval, Qual) * Rgas * TVal
            Case 3
                GetASME97PropertyResults = GetSpecificEnthalpy(stateSaturation, Region, PVal, TVal, Dval, Qual) * Rgas * TVal

            Case 8
                '   Defaults to Quality
                GetASME97PropertyResults = Qual

            ' Index 11 assigns nothing, so it returns 0.
            Case (11)

            Case 12
                If Region = 3 Or Region = 4 And TVal >= T1max Then
                    '   Density is given in Region 3 and in Region 4 above T1max
                    LocalDensity = Dval
                Else
                    LocalDensity = _
                        GetSpecificVolume(stateSaturation, Region, PVal, TVal, Dval, Qual) * Rgas * TVal / PVal / 1000.0
                    LocalDensity = 1 / LocalDensity

                End If
                GetASME97PropertyResults = GetThermCond(TVal, LocalDensity)

            Case 13

                If Region = 3 Or Region = 4 And TVal >= T1max Then
                    '   Density is given in Region 3 and in Region 4 above T1max
                    LocalDensity = Dval
                Else
                    LocalDensity = _
                        GetSpecificVolume(stateSaturation, Region, PVal, TVal, Dval, Qual) * Rgas * TVal / PVal / 1000.0
                    LocalDensity = 1 / LocalDensity

                End If
                GetASME97PropertyResults = GetViscosity(TVal, LocalDensity)
            Case 14
                GetASME97PropertyResults = GetSpecificCP(stateSaturation, Region, PVal, TVal, Dval, Qual) * Rgas

            Case 15
                GetASME97PropertyResults = GetSpecificCV(stateSaturation, Region, PVal, TVal, Dval, Qual) * Rgas

            ' The *1000 converts Rgas from kJ to J so the root is in m/s. A square that is not
            ' positive returns special output flag 6 instead of a root.
            Case 16
                '   Speed of sound is the square root of the dimensionless value times Rgas * T
                GetASME97PropertyResults = GetSpecificSpeedSound(stateSaturation, Region, PVal, TVal, Dval, Qual) _
                    * Rgas * TVal * 1000
                If GetASME97PropertyResults > 0 Then
                    GetASME97PropertyResults = CommonNumbers.Sqrt(GetASME97PropertyResults)
                Else
                    GetASME97PropertyResults = RKC.GetSpecialOutputFlags(6, False)
                End If

            ' Cp and Cv are both dimensionless over the same Rgas, so it cancels and no Rgas
            ' factor is applied.
            Case (17)
                '   Calulation of the specific heat ratio is given in the
                '   IAWPS document stating gamma = C_p/C_v
                GetASME97PropertyResults = GetSpecificCP(stateSaturation, Region, PVal, TVal, Dval, Qual)
                GetASME97PropertyResults = GetASME97PropertyResults / GetSpecificCV(stateSaturation, Region, PVal, TVal, Dval, Qual)

        End Select


    End Function
    ''' <summary>
    ''' Returns Dval*dP/drho at fixed TVal, in MPa. Dval is used as given and is not recomputed, so
    ''' it must already hold the density at PVal.
    ''' </summary>
    Function GetBulkModulus(ByRef stateSaturation As Integer, _
                            ByRef Region As Integer, ByRef PVal As Double, _
                            ByRef TVal As Double, ByRef Dval As Double, _
                            ByRef Qual As Double) As Double
        '   The bulk modulus is calculated by taking the derivitive of the
        '   density with respect to pressure
        '   Bulk Modulus is calculated in MPa

        'Local Variables
        Dim SmallValue As Double
        Dim TempSmallValue As Double
        Dim PSaturated As Double
        Dim LocalPressure As Double
        Dim IncreasedPressure As Double
        Dim DecreasedPressure As Double
        Dim IncreasedSpecVol As Double
        Dim DecreasedSpecVol As Double

        '   Compute saturated pressure in order to scale change in pressure
        PSaturated = GetPsat(TVal)

        '   Set the change in pressure to a small fraction of the pressure
        SmallValue = 0.01 * PVal

        '   Set a lower limit on the small change in pressure
        If SmallValue < 0.025 Then SmallValue = 0.025

        ' The decreased side steps by TempSmallValue and the increased side by SmallValue. They
        ' differ only after the clipping below.
        TempSmallValue = SmallValue

        '   Keep the decreased pressure from crossing the saturation pressure
        If SmallValue > Math.Abs(PVal - PSaturated) Then
            ' Example: PVal 10 MPa and PSaturated 9.95 MPa give a step of 0.1, which exceeds the
            ' 0.05 gap. TempSmallValue becomes 0.0505 and SmallValue becomes Minimum(0.0505, 0.2)
            ' = 0.0505, so the evaluation pressures are 10.0505 and 9.9495 MPa. At 1 MPa and
            ' below, the step is the 0.025 floor.
            TempSmallValue = Math.Abs(PVal - PSaturated) + 5.0E-04
            SmallValue = RKN.Minimum(TempSmallValue, 2.0 * SmallValue)
        End If

        LocalPressure = PVal

        '   Set the increased and decreased pressures based on the local pressure and the last
        '   calculated small value
        IncreasedPressure = LocalPressure + SmallValue
        DecreasedPressure = LocalPressure - TempSmallValue

        IncreasedSpecVol = GetSpecificVolume(stateSaturation, Region, IncreasedPressure, TVal, _
                                             Dval, Qual) * Rgas * TVal / IncreasedPressure / 1000.0
        ' After inversion these variables hold densities in kg/m^3, not specific volumes.
        IncreasedSpecVol = 1 / IncreasedSpecVol


        DecreasedSpecVol = GetSpecificVolume(stateSaturation, Region, DecreasedPressure, TVal, Dval, _
                                             Qual) * Rgas * TVal / DecreasedPressure / 1000.0
        DecreasedSpecVol = 1 / DecreasedSpecVol

        ' Equal densities at both pressures return 0 rather than dividing by zero.
        If (IncreasedSpecVol - DecreasedSpecVol) <> 0.0 Then
            GetBulkModulus = (Dval * (IncreasedPressure - DecreasedPressure) / (IncreasedSpecVol - DecreasedSpecVol))
        Else
            GetBulkModulus = 0.0
        End If

    End Function
    ''' <summary>
    ''' The result is the dimensionless PiVal*GammaPi. Callers multiply it by Rgas*TVal/PVal/1000 to
    ''' get m^3/kg.
    ''' </summary>
    Private Function GetSpecificVolume(ByRef stateSaturation As Integer, _
                                       ByRef Region As Integer, ByRef PVal As Double, _
                                       ByRef TVal As Double, ByRef Dval As Double, _
                                       ByRef Qual As Double) As Double
        '   This function returns the dimensionless specific volume for
        '   the specified saturation condition and region number
        'Local Vairables

        If GlobalMod.EXE_Mode Then On Error Resume Next
        Dim PiVal As Double
        Dim TauVal As Double
        Dim TempVolSubCrit As Double
        Dim TempVolSatUpper As Double
        Dim TempVolSatLower As Double

        Select Case Region
            Case 1

                ' The coefficient arrays are module-wide and replaced per region, so
                ' SetRegionInterpValues must run before any gamma call. In the two-phase branches
                ' below, the Region 2 set is loaded only after the liquid value has been taken.
                SetRegionInterpValues(Region, 0)
                PiVal = PVal / PStar1
                TauVal = TStar1 / TVal
                GetSpecificVolume = PiVal * GetGammaPi(Region, PiVal, TauVal)

            Case 2

                SetRegionInterpValues(Region, 0)
                PiVal = PVal / PStar2
                TauVal = TStar2 / TVal
                GetSpecificVolume = PiVal * GetGammaPi(Region, PiVal, TauVal)

            ' Region 3 has no branch here and returns 0. Callers take the volume from Dval in
            ' Region 3 and in Region 4 at or above T1max.
            Case 3

            Case 4
                ' stateSaturation 0 is saturated liquid, 1 is saturated vapor, and any other value
                ' is a mix weighted by Qual. The recursive calls pass stateSaturation on
                ' unchanged, but Regions 1, 2 and 5 do not read it.
                Select Case stateSaturation
                    Case 0

                        ' At or below T1max (623.15 K) the liquid side uses Region 1, and above it
                        ' Region 3. The vapor side always uses Region 2.
                        If TVal <= T1max Then
                            SetRegionInterpValues(1, 0)
                            GetSpecificVolume = GetSpecificVolume(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            SetRegionInterpValues(3, 0)
                            GetSpecificVolume = GetSpecificVolume(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If

                    Case 1

                        ' Calculate specific volume value (saturated vapor at t)
                        SetRegionInterpValues(2, 0)
                        GetSpecificVolume = GetSpecificVolume(stateSaturation, 2, PVal, TVal, Dval, Qual)


                    ' Qual 0 gives the liquid value and Qual 1 the vapor value. Qual is not
                    ' limited to that range, so values outside it extrapolate linearly.
                    Case Else

                        ' Calculate saturated liquid volume at t
                        If TVal <= T1max Then
                            SetRegionInterpValues(1, 0)
                            TempVolSubCrit = GetSpecificVolume(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            SetRegionInterpValues(3, 0)
                            TempVolSubCrit = GetSpecificVolume(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If
                        ' Calculate saturated vapor volume at t
                        SetRegionInterpValues(2, 0)
                        TempVolSatLower = GetSpecificVolume(stateSaturation, 2, PVal, TVal, Dval, Qual)

                        ' Linearly interpolate between saturated liquid and saturated vapor volume with the quality
                        GetSpecificVolume = TempVolSubCrit + Qual * (TempVolSatLower - TempVolSubCrit)

                End Select

            Case 5
                SetRegionInterpValues(Region, 0)
                PiVal = PVal / PStar5
                TauVal = TStar5 / TVal
                GetSpecificVolume = PiVal * GetGammaPi(Region, PiVal, TauVal)

        End Select
    End Function
    ''' <summary>
    ''' The result is dimensionless h/(R*T). Callers multiply it by Rgas*TVal to get kJ/kg.
    ''' </summary>
    Private Function GetSpecificEnthalpy(ByRef stateSaturation As Integer, _
                                         ByRef Region As Integer, ByRef PVal As Double, _
                                         ByRef TVal As Double, ByRef Dval As Double, _
                                         ByRef Qual As Double) As Double
        '   This function returns the dimensionless specific enthalpy for the
        '   specified saturation condition and region number
        'Local Vairables
        Dim DeltaVal As Double
        Dim PiVal As Double
        Dim TauVal As Double
        Dim Hsat_liq As Double
        Dim Hsat_vap As Double

        If GlobalMod.EXE_Mode Then On Error Resume Next

        Select Case Region
            Case 1
                SetRegionInterpValues(Region, 0)
                PiVal = PVal / PStar1
                TauVal = TStar1 / TVal
                GetSpecificEnthalpy = TauVal * GetGammaTau(Region, PiVal, TauVal)

            Case 2
                SetRegionInterpValues(Region, 0)
                PiVal = PVal / PStar2
                TauVal = TStar2 / TVal
                GetSpecificEnthalpy = TauVal * GetGammaTau(Region, PiVal, TauVal)

            Case 3
                SetRegionInterpValues(Region, 0)
                TauVal = TStar3 / TVal
                ' DeltaVal is density over the critical density, so Dval 322 gives DeltaVal 1. In
                ' Region 3, h/(R*T) = Tau*PhiTau + Delta*PhiDelta.
                DeltaVal = (Dval / DStar3)
                GetSpecificEnthalpy = TauVal * GetPhiTau(Region, TauVal, DeltaVal) + _
                    DeltaVal * (GetPhiDelta(Region, TauVal, DeltaVal))

            Case 4
                Select Case stateSaturation
                    Case 0

                        If TVal <= T1max Then
                            SetRegionInterpValues(1, 0)
                            GetSpecificEnthalpy = GetSpecificEnthalpy(stateSaturation, 1, PVal, TVal, Dval, Qual)

                        Else
                            SetRegionInterpValues(3, 0)
                            GetSpecificEnthalpy = GetSpecificEnthalpy(stateSaturation, 3, PVal, TVal, Dval, Qual)

                        End If
                    Case 1
                        ' Calculate saturated vapor enthalpy at t
                        SetRegionInterpValues(2, 0)
                        GetSpecificEnthalpy = GetSpecificEnthalpy(stateSaturation, 2, PVal, TVal, Dval, Qual)

                    ' The mix follows the same rule as specific volume: a linear blend of the
                    ' liquid and vapor values by Qual, with the Region 2 coefficients loaded last.
                    Case Else
                        ' Calculate saturated liquid enthalpy at t
                        If TVal <= T1max Then
                            SetRegionInterpValues(1, 0)
                            Hsat_liq = GetSpecificEnthalpy(stateSaturation, 1, PVal, TVal, Dval, Qual)
                        Else
                            SetRegionInterpValues(3, 0)
                            Hsat_liq = GetSpecificEnthalpy(stateSaturation, 3, PVal, TVal, Dval, Qual)
                        End If
                        ' Calculate saturated vapor enthalpy at t
                        SetRegionInterpValues(2, 0)
                        Hsat_vap = GetSpecificEnthalpy(stateSaturation, 2, PVal, TVal, Dval, Qual)
                        GetSpecificEnthalpy = Hsat_liq + Qual * (Hsat_vap - Hsat_liq)

                End Select

            Case 5
                SetRegionInterpValues(Region, 0)
                PiVal = PVal / PStar5
                TauVal = TStar5 / TVal
                GetSpecificEnthalpy = TauVal * GetGammaTau(Region, PiVal, TauVal)

        End Select
    End Function
End Module
