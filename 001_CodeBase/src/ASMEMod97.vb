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

    ''' <summary>
    ''' Steam properties by IAPWS-IF97 from two known properties, as FLUID.SteamCalcProp calls it.
    ''' KnownType1 and KnownType2 are stmcalcPropEnum values: 1 pressure, 2 temperature, 3 enthalpy,
    ''' 4 density, 5 specific volume, 6 entropy, 8 quality, 9 saturated liquid and 10 saturated vapor
    ''' (for 9 and 10 the value is not read). Pressure or temperature may come with any other type, and
    ''' enthalpy with entropy. Each value is in the units its unit string names (converted to the
    ''' English units by SetStmCalcGuessProp); a blank string means it is in those English units
    ''' already. For slots 1 to NumResults, ResultModes(i) names the property wanted and Results(i)
    ''' receives it in the English units of GetASME97ResultsInUserUnits. AllowPhase picks the side of
    ''' a state given on the saturation line by pressure and temperature: vapor for
    ''' allowphaseVaporOnly, liquid otherwise. ErrNum comes back 0 on success and otherwise holds the
    ''' module's error code (9100 and on), with Results left as they were.
    ''' </summary>
    Public Sub CalcASME97Props(ByRef KnownType1 As Integer, ByRef KnownValue1 As Double, ByRef KnownUnits1 As String, _
                               ByRef KnownType2 As Integer, ByRef KnownValue2 As Double, ByRef KnownUnits2 As String, _
                               ByRef NumResults As Integer, ByRef ResultModes() As Integer, ByRef Results() As Double, _
                               ByRef AllowPhase As RKF.allowphaseEnum, ByRef ErrNum As Integer)

        Dim Type1 As Integer, Value1 As Double
        Dim Type2 As Integer, Value2 As Double
        Dim TempType As Integer, TempValue As Double
        Dim Region As Integer, stateSaturation As Integer
        Dim Pasme As Double, Tasme As Double, Dasme As Double, Qual As Double
        Dim DLiq As Double, DVap As Double, PScratch As Double, TScratch As Double
        Dim SatLow As Double, SatHigh As Double, Val1 As Double, Val2 As Double
        Dim PropVal As Double
        Dim Index As Integer

        If GlobalMod.EXE_Mode Then On Error Resume Next

        ErrorFlag = False
        ErrorNumber = 0
        Dasme = 1.0#
        Qual = 0.0#
        stateSaturation = 0

        '   Known values in ASME units (MPa, K, kJ/kg, kg/m3, m3/kg, kJ/(kg K)): to the English units
        '   first, then by the inverse of the factor GetASME97ResultsInUserUnits applies to results
        Type1 = KnownType1
        Value1 = KnownValue1
        If Len(Trim(KnownUnits1)) > 0 Then Value1 = SetStmCalcGuessProp(Type1, Value1, KnownUnits1)
        Value1 = Value1 / GetASME97ResultsInUserUnits(1.0!, Type1)
        Type2 = KnownType2
        Value2 = KnownValue2
        If Len(Trim(KnownUnits2)) > 0 Then Value2 = SetStmCalcGuessProp(Type2, Value2, KnownUnits2)
        Value2 = Value2 / GetASME97ResultsInUserUnits(1.0!, Type2)

        '   Pressure, then temperature, leads; of enthalpy and entropy, enthalpy leads
        If (Type2 = 1 And Type1 <> 1) Or (Type2 = 2 And Type1 <> 1 And Type1 <> 2) Or (Type1 = 6 And Type2 = 3) Then
            TempType = Type1 : TempValue = Value1
            Type1 = Type2 : Value1 = Value2
            Type2 = TempType : Value2 = TempValue
        End If

        '   Enthalpy and entropy give the pressure by the backward equations of their region, and the
        '   state is then found from pressure and enthalpy
        If Type1 = 3 And Type2 = 6 Then
            Region = GetRegion97_HandS(Value1, Value2)
            If ErrorFlag Or Region = 0 Then
                If ErrorNumber = 0 Then ErrorNumber = 9400
                ErrNum = ErrorNumber
                Exit Sub
            End If
            TempValue = Value1
            Value1 = GetPasmeFromBackwardEquations(Value1, Value2, Region)
            Type1 = 1
            Type2 = 3
            Value2 = TempValue
        End If

        Select Case Type1
            Case 1
                Pasme = Value1
                Select Case Type2
                    Case 8, 9, 10
                        If Pasme < PMIN Or Pasme > PC Then ErrorNumber = 9100
                        Region = 4
                        Tasme = GetTsat(Pasme)
                    Case 2, 3, 4, 5, 6
                        Region = GetRegion97_Pressure(Pasme, Type2, Value2)
                        If Type2 = 2 Then
                            Tasme = Value2
                        ElseIf Region = 4 Then
                            Tasme = GetTsat(Pasme)
                        End If
                    Case Else
                        ErrorNumber = 9400
                End Select
            Case 2
                Tasme = Value1
                Select Case Type2
                    Case 8, 9, 10
                        If Tasme < TMIN Or Tasme > TC Then ErrorNumber = 9110
                        Region = 4
                        Pasme = GetPsat(Tasme)
                    Case 3, 4, 5, 6
                        Region = GetRegion97_Temperature(Tasme, Type2, Value2)
                        If Region = 4 Then Pasme = GetPsat(Tasme)
                    Case Else
                        ErrorNumber = 9400
                End Select
            Case Else
                ErrorNumber = 9400
        End Select
        If ErrorNumber = 0 And Region = 0 Then ErrorNumber = 9400
        If ErrorNumber > 0 Then
            ErrNum = ErrorNumber
            Exit Sub
        End If

        Select Case Region
            Case 4
                '   Saturation densities, needed where the liquid side is region 3 (above T1max).
                '   The scratch pair keeps the saturation temperature and pressure as found above.
                If Tasme >= T1max Then
                    IterateToGetPsatTsat(1, Pasme, 0, 4, PScratch, TScratch, DLiq, 1)
                    IterateToGetPsatTsat(1, Pasme, 1, 4, PScratch, TScratch, DVap, 1)
                Else
                    DLiq = GetASME97PropertyResults(4, 0, 4, Pasme, Tasme, Dasme, 0)
                    DVap = GetASME97PropertyResults(4, 1, 4, Pasme, Tasme, Dasme, 1)
                End If

                Select Case Type2
                    Case 2, 9
                        '   On the saturation line by pressure and temperature the phase asked for
                        '   decides the side
                        If Type2 = 2 And AllowPhase = RKF.allowphaseEnum.allowphaseVaporOnly Then
                            stateSaturation = 1
                            Qual = 1.0#
                        Else
                            stateSaturation = 0
                            Qual = 0.0#
                        End If
                    Case 10
                        stateSaturation = 1
                        Qual = 1.0#
                    Case 8
                        stateSaturation = 2
                        Qual = Value2
                    Case 3, 6
                        SatLow = GetASME97PropertyResults(Type2, 0, 4, Pasme, Tasme, DLiq, 0)
                        SatHigh = GetASME97PropertyResults(Type2, 1, 4, Pasme, Tasme, DVap, 1)
                        stateSaturation = 2
                        Qual = (Value2 - SatLow) / (SatHigh - SatLow)
                    Case 4, 5
                        '   Quality is linear in specific volume, so a density is taken as its inverse
                        If Type2 = 4 Then Value2 = 1 / Value2
                        SatLow = GetASME97PropertyResults(5, 0, 4, Pasme, Tasme, DLiq, 0)
                        SatHigh = GetASME97PropertyResults(5, 1, 4, Pasme, Tasme, DVap, 1)
                        stateSaturation = 2
                        Qual = (Value2 - SatLow) / (SatHigh - SatLow)
                End Select

                If stateSaturation = 1 Then
                    Dasme = DVap
                Else
                    Dasme = DLiq
                End If

            Case 3
                Select Case Type2
                    Case 2
                        Dasme = InitialDensityGuessPT_Region3(Pasme, Tasme)
                        IterateToGetDasme(1, Pasme, 0, 3, Pasme, Tasme, Dasme)
                    Case 4, 5
                        If Type2 = 4 Then Dasme = Value2 Else Dasme = 1 / Value2
                        If Type1 = 1 Then
                            '   Temperature that gives the pressure at this density, from the middle of
                            '   the region 3 band at this pressure
                            Tasme = 0.5 * (T1max + GetT23Boundary(Pasme))
                            IterateToGetTamse(1, Pasme, 0, 3, Pasme, Tasme, Dasme)
                        End If
                    Case 3, 6
                        If Type1 = 1 Then
                            '   Temperature and density from the region 3 backward equations
                            Tasme = GetTasmeFromBackwardEquations(Pasme, Type2, Value2, Region)
                            Dasme = GetDasmeFromBackwardEquations(Pasme, Type2, Value2, Region)
                        Else
                            Dasme = DStar3
                            IterateToGetDasme(Type2, Value2, 0, 3, Pasme, Tasme, Dasme)
                        End If
                End Select
                '   In region 3 the pressure follows from temperature and density
                If Type1 = 2 Then Pasme = GetASME97PropertyResults(1, 0, 3, Pasme, Tasme, Dasme, 0)

            Case 1, 2, 5
                If Type1 = 1 And Type2 <> 2 Then
                    '   Temperature at this pressure: the backward equations start enthalpy and
                    '   entropy in regions 1 and 2, a point inside the region starts the rest
                    If (Type2 = 3 Or Type2 = 6) And Region <> 5 Then
                        Tasme = GetTasmeFromBackwardEquations(Pasme, Type2, Value2, Region)
                    ElseIf Region = 1 Then
                        Tasme = 0.5 * (TMIN + T1max)
                    ElseIf Region = 2 Then
                        Tasme = 0.5 * (T1max + TMAX)
                    Else
                        Tasme = 0.5 * (TMAX + T5max)
                    End If
                    IterateToGetTamse(Type2, Value2, 0, Region, Pasme, Tasme, Dasme)
                ElseIf Type1 = 2 Then
                    '   Pressure at this temperature, by Newton steps with the slope from a 0.5% step,
                    '   until the given property matches to 1E-6 as IterateToGetTamse does
                    If Region = 1 Then
                        Pasme = 0.5 * PMAX
                    ElseIf Region = 2 And Tasme < TC Then
                        Pasme = 0.5 * GetPsat(Tasme)
                    Else
                        Pasme = 0.5 * P5max
                    End If
                    For Index = 1 To 100
                        Val1 = GetASME97PropertyResults(Type2, 0, Region, Pasme, Tasme, Dasme, 0)
                        If Math.Abs(Val1 - Value2) <= 0.000001 * Math.Abs(Value2) Then Exit For
                        PScratch = Pasme * 1.005
                        Val2 = GetASME97PropertyResults(Type2, 0, Region, PScratch, Tasme, Dasme, 0)
                        If Val2 <> Val1 Then
                            Pasme = Pasme + (Value2 - Val1) * (PScratch - Pasme) / (Val2 - Val1)
                        Else
                            Pasme = Pasme * 1.01
                        End If
                        If Pasme < PMIN Then Pasme = PMIN
                        If Pasme > PMAX Then Pasme = PMAX
                    Next
                End If
                stateSaturation = 0
                If Region = 2 Or Region = 5 Then Qual = 1.0#
                '   The density, which GetBulkModulus reads from Dasme
                Dasme = GetASME97PropertyResults(4, 0, Region, Pasme, Tasme, Dasme, Qual)

        End Select
        If ErrorNumber > 0 Then
            ErrNum = ErrorNumber
            Exit Sub
        End If

        '   Results in the English units
        For Index = 1 To NumResults
            Select Case ResultModes(Index)
                Case 4, 5
                    If Region = 4 And stateSaturation = 2 Then
                        '   A two-phase mix: specific volume is the quality blend of the two sides
                        SatLow = GetASME97PropertyResults(5, 0, 4, Pasme, Tasme, DLiq, 0)
                        SatHigh = GetASME97PropertyResults(5, 1, 4, Pasme, Tasme, DVap, 1)
                        PropVal = SatLow + Qual * (SatHigh - SatLow)
                        If ResultModes(Index) = 4 Then PropVal = 1 / PropVal
                    Else
                        PropVal = GetASME97PropertyResults(ResultModes(Index), stateSaturation, Region, Pasme, Tasme, Dasme, Qual)
                    End If
                    Results(Index) = GetASME97ResultsInUserUnits(CSng(PropVal), ResultModes(Index))
                Case 18
                    '   Bulk modulus is a pressure, in MPa
                    PropVal = GetBulkModulus(stateSaturation, Region, Pasme, Tasme, Dasme, Qual)
                    Results(Index) = GetASME97ResultsInUserUnits(CSng(PropVal), 1)
                Case Else
                    PropVal = GetASME97PropertyResults(ResultModes(Index), stateSaturation, Region, Pasme, Tasme, Dasme, Qual)
                    Results(Index) = GetASME97ResultsInUserUnits(CSng(PropVal), ResultModes(Index))
            End Select
        Next

        ErrNum = ErrorNumber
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
        Dim TauVal As Double
        Dim DeltaVal As Double

        '   Region 3, and saturated liquid above T1max, have no volume routine, so the
        '   modulus there comes from the Region 3 density derivatives at Dval
        If Region = 3 Or (Region = 4 And stateSaturation = 0 And TVal > T1max) Then
            SetRegionInterpValues(3, 0)
            TauVal = TStar3 / TVal
            DeltaVal = Dval / DStar3
            GetBulkModulus = Dval * Rgas * TVal / 1000.0 * _
                (2.0 * DeltaVal * GetPhiDelta(3, TauVal, DeltaVal) + _
                 DeltaVal * DeltaVal * GetPhiDeltaDelta(3, TauVal, DeltaVal))
            Exit Function
        End If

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
    ''' <summary>
    ''' Loads the shared tables CapI, CapJ and SmallN (and CapJIdeal and SmallNIdeal for the ideal-gas
    ''' part of regions 2 and 5) with the IAPWS-IF97 basic-equation coefficients of one region, indexed
    ''' from 1 as the GetGamma* and GetPhi* sums read them. In region 3 term 1 is the n1 of the
    ''' ln(DeltaVal) term. A region already loaded is kept, and any region other than 1, 2, 3 or 5
    ''' leaves the tables as they are. Each region has one set, so SubRegion is not read.
    ''' </summary>
    Private Sub SetRegionInterpValues(ByRef CurrentRegion As Integer, Optional ByRef SubRegion As Integer = 0)
        If EXE_Mode Then On Error Resume Next

        If CurrentRegion = CurrentInterpValRegion Then Exit Sub

        Select Case CurrentRegion
            Case 1
                '   Region 1 Gibbs free energy, 34 terms, no ideal-gas part
                NumInterpValues = 34
                NumInterpValuesIdeal = 0
                ReDim CapI(NumInterpValues)
                ReDim CapJ(NumInterpValues)
                ReDim SmallN(NumInterpValues)
                ReDim CapJIdeal(0)
                ReDim SmallNIdeal(0)
                CapI(1) = 0 : CapJ(1) = -2 : SmallN(1) = 0.14632971213167
                CapI(2) = 0 : CapJ(2) = -1 : SmallN(2) = -0.84548187169114
                CapI(3) = 0 : CapJ(3) = 0 : SmallN(3) = -3.756360367204
                CapI(4) = 0 : CapJ(4) = 1 : SmallN(4) = 3.3855169168385
                CapI(5) = 0 : CapJ(5) = 2 : SmallN(5) = -0.95791963387872
                CapI(6) = 0 : CapJ(6) = 3 : SmallN(6) = 0.15772038513228
                CapI(7) = 0 : CapJ(7) = 4 : SmallN(7) = -0.016616417199501
                CapI(8) = 0 : CapJ(8) = 5 : SmallN(8) = 0.00081214629983568
                CapI(9) = 1 : CapJ(9) = -9 : SmallN(9) = 0.00028319080123804
                CapI(10) = 1 : CapJ(10) = -7 : SmallN(10) = -0.00060706301565874
                CapI(11) = 1 : CapJ(11) = -1 : SmallN(11) = -0.018990068218419
                CapI(12) = 1 : CapJ(12) = 0 : SmallN(12) = -0.032529748770505
                CapI(13) = 1 : CapJ(13) = 1 : SmallN(13) = -0.021841717175414
                CapI(14) = 1 : CapJ(14) = 3 : SmallN(14) = -5.283835796993E-05
                CapI(15) = 2 : CapJ(15) = -3 : SmallN(15) = -0.00047184321073267
                CapI(16) = 2 : CapJ(16) = 0 : SmallN(16) = -0.00030001780793026
                CapI(17) = 2 : CapJ(17) = 1 : SmallN(17) = 4.7661393906987E-05
                CapI(18) = 2 : CapJ(18) = 3 : SmallN(18) = -4.4141845330846E-06
                CapI(19) = 2 : CapJ(19) = 17 : SmallN(19) = -7.2694996297594E-16
                CapI(20) = 3 : CapJ(20) = -4 : SmallN(20) = -3.1679644845054E-05
                CapI(21) = 3 : CapJ(21) = 0 : SmallN(21) = -2.8270797985312E-06
                CapI(22) = 3 : CapJ(22) = 6 : SmallN(22) = -8.5205128120103E-10
                CapI(23) = 4 : CapJ(23) = -5 : SmallN(23) = -2.2425281908E-06
                CapI(24) = 4 : CapJ(24) = -2 : SmallN(24) = -6.5171222895601E-07
                CapI(25) = 4 : CapJ(25) = 10 : SmallN(25) = -1.4341729937924E-13
                CapI(26) = 5 : CapJ(26) = -8 : SmallN(26) = -4.0516996860117E-07
                CapI(27) = 8 : CapJ(27) = -11 : SmallN(27) = -1.2734301741641E-09
                CapI(28) = 8 : CapJ(28) = -6 : SmallN(28) = -1.7424871230634E-10
                CapI(29) = 21 : CapJ(29) = -29 : SmallN(29) = -6.8762131295531E-19
                CapI(30) = 23 : CapJ(30) = -31 : SmallN(30) = 1.4478307828521E-20
                CapI(31) = 29 : CapJ(31) = -38 : SmallN(31) = 2.6335781662795E-23
                CapI(32) = 30 : CapJ(32) = -39 : SmallN(32) = -1.1947622640071E-23
                CapI(33) = 31 : CapJ(33) = -40 : SmallN(33) = 1.8228094581404E-24
                CapI(34) = 32 : CapJ(34) = -41 : SmallN(34) = -9.3537087292458E-26

            Case 2
                '   Region 2 ideal-gas part, 9 terms, and residual part, 43 terms
                NumInterpValues = 43
                NumInterpValuesIdeal = 9
                ReDim CapI(NumInterpValues)
                ReDim CapJ(NumInterpValues)
                ReDim SmallN(NumInterpValues)
                ReDim CapJIdeal(NumInterpValuesIdeal)
                ReDim SmallNIdeal(NumInterpValuesIdeal)
                CapJIdeal(1) = 0 : SmallNIdeal(1) = -9.6927686500217
                CapJIdeal(2) = 1 : SmallNIdeal(2) = 10.086655968018
                CapJIdeal(3) = -5 : SmallNIdeal(3) = -0.005608791128302
                CapJIdeal(4) = -4 : SmallNIdeal(4) = 0.071452738081455
                CapJIdeal(5) = -3 : SmallNIdeal(5) = -0.40710498223928
                CapJIdeal(6) = -2 : SmallNIdeal(6) = 1.4240819171444
                CapJIdeal(7) = -1 : SmallNIdeal(7) = -4.383951131945
                CapJIdeal(8) = 2 : SmallNIdeal(8) = -0.28408632460772
                CapJIdeal(9) = 3 : SmallNIdeal(9) = 0.021268463753307
                CapI(1) = 1 : CapJ(1) = 0 : SmallN(1) = -0.0017731742473213
                CapI(2) = 1 : CapJ(2) = 1 : SmallN(2) = -0.017834862292358
                CapI(3) = 1 : CapJ(3) = 2 : SmallN(3) = -0.045996013696365
                CapI(4) = 1 : CapJ(4) = 3 : SmallN(4) = -0.057581259083432
                CapI(5) = 1 : CapJ(5) = 6 : SmallN(5) = -0.05032527872793
                CapI(6) = 2 : CapJ(6) = 1 : SmallN(6) = -3.3032641670203E-05
                CapI(7) = 2 : CapJ(7) = 2 : SmallN(7) = -0.00018948987516315
                CapI(8) = 2 : CapJ(8) = 4 : SmallN(8) = -0.0039392777243355
                CapI(9) = 2 : CapJ(9) = 7 : SmallN(9) = -0.043797295650573
                CapI(10) = 2 : CapJ(10) = 36 : SmallN(10) = -2.6674547914087E-05
                CapI(11) = 3 : CapJ(11) = 0 : SmallN(11) = 2.0481737692309E-08
                CapI(12) = 3 : CapJ(12) = 1 : SmallN(12) = 4.3870667284435E-07
                CapI(13) = 3 : CapJ(13) = 3 : SmallN(13) = -3.227767723857E-05
                CapI(14) = 3 : CapJ(14) = 6 : SmallN(14) = -0.0015033924542148
                CapI(15) = 3 : CapJ(15) = 35 : SmallN(15) = -0.040668253562649
                CapI(16) = 4 : CapJ(16) = 1 : SmallN(16) = -7.8847309559367E-10
                CapI(17) = 4 : CapJ(17) = 2 : SmallN(17) = 1.2790717852285E-08
                CapI(18) = 4 : CapJ(18) = 3 : SmallN(18) = 4.8225372718507E-07
                CapI(19) = 5 : CapJ(19) = 7 : SmallN(19) = 2.2922076337661E-06
                CapI(20) = 6 : CapJ(20) = 3 : SmallN(20) = -1.6714766451061E-11
                CapI(21) = 6 : CapJ(21) = 16 : SmallN(21) = -0.0021171472321355
                CapI(22) = 6 : CapJ(22) = 35 : SmallN(22) = -23.895741934104
                CapI(23) = 7 : CapJ(23) = 0 : SmallN(23) = -5.905956432427E-18
                CapI(24) = 7 : CapJ(24) = 11 : SmallN(24) = -1.2621808899101E-06
                CapI(25) = 7 : CapJ(25) = 25 : SmallN(25) = -0.038946842435739
                CapI(26) = 8 : CapJ(26) = 8 : SmallN(26) = 1.1256211360459E-11
                CapI(27) = 8 : CapJ(27) = 36 : SmallN(27) = -8.2311340897998
                CapI(28) = 9 : CapJ(28) = 13 : SmallN(28) = 1.9809712802088E-08
                CapI(29) = 10 : CapJ(29) = 4 : SmallN(29) = 1.0406965210174E-19
                CapI(30) = 10 : CapJ(30) = 10 : SmallN(30) = -1.0234747095929E-13
                CapI(31) = 10 : CapJ(31) = 14 : SmallN(31) = -1.0018179379511E-09
                CapI(32) = 16 : CapJ(32) = 29 : SmallN(32) = -8.0882908646985E-11
                CapI(33) = 16 : CapJ(33) = 50 : SmallN(33) = 0.10693031879409
                CapI(34) = 18 : CapJ(34) = 57 : SmallN(34) = -0.33662250574171
                CapI(35) = 20 : CapJ(35) = 20 : SmallN(35) = 8.9185845355421E-25
                CapI(36) = 20 : CapJ(36) = 35 : SmallN(36) = 3.0629316876232E-13
                CapI(37) = 20 : CapJ(37) = 48 : SmallN(37) = -4.2002467698208E-06
                CapI(38) = 21 : CapJ(38) = 21 : SmallN(38) = -5.9056029685639E-26
                CapI(39) = 22 : CapJ(39) = 53 : SmallN(39) = 3.7826947613457E-06
                CapI(40) = 23 : CapJ(40) = 39 : SmallN(40) = -1.2768608934681E-15
                CapI(41) = 24 : CapJ(41) = 26 : SmallN(41) = 7.3087610595061E-29
                CapI(42) = 24 : CapJ(42) = 40 : SmallN(42) = 5.5414715350778E-17
                CapI(43) = 24 : CapJ(43) = 58 : SmallN(43) = -9.436970724121E-07

            Case 3
                '   Region 3 Helmholtz free energy, 40 terms; term 1 multiplies ln(DeltaVal)
                NumInterpValues = 40
                NumInterpValuesIdeal = 0
                ReDim CapI(NumInterpValues)
                ReDim CapJ(NumInterpValues)
                ReDim SmallN(NumInterpValues)
                ReDim CapJIdeal(0)
                ReDim SmallNIdeal(0)
                CapI(1) = 0 : CapJ(1) = 0 : SmallN(1) = 1.0658070028513
                CapI(2) = 0 : CapJ(2) = 0 : SmallN(2) = -15.732845290239
                CapI(3) = 0 : CapJ(3) = 1 : SmallN(3) = 20.944396974307
                CapI(4) = 0 : CapJ(4) = 2 : SmallN(4) = -7.6867707878716
                CapI(5) = 0 : CapJ(5) = 7 : SmallN(5) = 2.6185947787954
                CapI(6) = 0 : CapJ(6) = 10 : SmallN(6) = -2.808078114862
                CapI(7) = 0 : CapJ(7) = 12 : SmallN(7) = 1.2053369696517
                CapI(8) = 0 : CapJ(8) = 23 : SmallN(8) = -0.0084566812812502
                CapI(9) = 1 : CapJ(9) = 2 : SmallN(9) = -1.2654315477714
                CapI(10) = 1 : CapJ(10) = 6 : SmallN(10) = -1.1524407806681
                CapI(11) = 1 : CapJ(11) = 15 : SmallN(11) = 0.88521043984318
                CapI(12) = 1 : CapJ(12) = 17 : SmallN(12) = -0.64207765181607
                CapI(13) = 2 : CapJ(13) = 0 : SmallN(13) = 0.38493460186671
                CapI(14) = 2 : CapJ(14) = 2 : SmallN(14) = -0.85214708824206
                CapI(15) = 2 : CapJ(15) = 6 : SmallN(15) = 4.8972281541877
                CapI(16) = 2 : CapJ(16) = 7 : SmallN(16) = -3.0502617256965
                CapI(17) = 2 : CapJ(17) = 22 : SmallN(17) = 0.039420536879154
                CapI(18) = 2 : CapJ(18) = 26 : SmallN(18) = 0.12558408424308
                CapI(19) = 3 : CapJ(19) = 0 : SmallN(19) = -0.2799932969871
                CapI(20) = 3 : CapJ(20) = 2 : SmallN(20) = 1.389979956946
                CapI(21) = 3 : CapJ(21) = 4 : SmallN(21) = -2.018991502357
                CapI(22) = 3 : CapJ(22) = 16 : SmallN(22) = -0.0082147637173963
                CapI(23) = 3 : CapJ(23) = 26 : SmallN(23) = -0.47596035734923
                CapI(24) = 4 : CapJ(24) = 0 : SmallN(24) = 0.0439840744735
                CapI(25) = 4 : CapJ(25) = 2 : SmallN(25) = -0.44476435428739
                CapI(26) = 4 : CapJ(26) = 4 : SmallN(26) = 0.90572070719733
                CapI(27) = 4 : CapJ(27) = 26 : SmallN(27) = 0.70522450087967
                CapI(28) = 5 : CapJ(28) = 1 : SmallN(28) = 0.10770512626332
                CapI(29) = 5 : CapJ(29) = 3 : SmallN(29) = -0.32913623258954
                CapI(30) = 5 : CapJ(30) = 26 : SmallN(30) = -0.50871062041158
                CapI(31) = 6 : CapJ(31) = 0 : SmallN(31) = -0.022175400873096
                CapI(32) = 6 : CapJ(32) = 2 : SmallN(32) = 0.094260751665092
                CapI(33) = 6 : CapJ(33) = 26 : SmallN(33) = 0.16436278447961
                CapI(34) = 7 : CapJ(34) = 2 : SmallN(34) = -0.013503372241348
                CapI(35) = 8 : CapJ(35) = 26 : SmallN(35) = -0.014834345352472
                CapI(36) = 9 : CapJ(36) = 2 : SmallN(36) = 0.00057922953628084
                CapI(37) = 9 : CapJ(37) = 26 : SmallN(37) = 0.0032308904703711
                CapI(38) = 10 : CapJ(38) = 0 : SmallN(38) = 8.0964802996215E-05
                CapI(39) = 10 : CapJ(39) = 1 : SmallN(39) = -0.00016557679795037
                CapI(40) = 11 : CapJ(40) = 26 : SmallN(40) = -4.4923899061815E-05

            Case 5
                '   Region 5 ideal-gas part, 6 terms, and residual part, 6 terms
                NumInterpValues = 6
                NumInterpValuesIdeal = 6
                ReDim CapI(NumInterpValues)
                ReDim CapJ(NumInterpValues)
                ReDim SmallN(NumInterpValues)
                ReDim CapJIdeal(NumInterpValuesIdeal)
                ReDim SmallNIdeal(NumInterpValuesIdeal)
                CapJIdeal(1) = 0 : SmallNIdeal(1) = -13.179983674201
                CapJIdeal(2) = 1 : SmallNIdeal(2) = 6.8540841634434
                CapJIdeal(3) = -3 : SmallNIdeal(3) = -0.024805148933466
                CapJIdeal(4) = -2 : SmallNIdeal(4) = 0.36901534980333
                CapJIdeal(5) = -1 : SmallNIdeal(5) = -3.1161318213925
                CapJIdeal(6) = 2 : SmallNIdeal(6) = -0.32961626538917
                CapI(1) = 1 : CapJ(1) = 1 : SmallN(1) = 0.0015736404855259
                CapI(2) = 1 : CapJ(2) = 2 : SmallN(2) = 0.00090153761673944
                CapI(3) = 1 : CapJ(3) = 3 : SmallN(3) = -0.0050270077677648
                CapI(4) = 2 : CapJ(4) = 3 : SmallN(4) = 2.2440037409485E-06
                CapI(5) = 2 : CapJ(5) = 9 : SmallN(5) = -4.1163275453471E-06
                CapI(6) = 3 : CapJ(6) = 7 : SmallN(6) = 3.7919454822955E-08

            Case Else
                Exit Sub
        End Select

        CurrentInterpValRegion = CurrentRegion
    End Sub
End Module
