Option Strict Off
Option Explicit On

Imports System.Math

Partial Module ASMEMod97
#Region "   Region Boundary Constants"


#End Region

    '********************************************************************************
    '* ERROR CODES  (EICs) DEFINITIONS FOR ALL SUBROUTINES AND FUNCTIONS
    '********************************************************************************
    '  9100 = Input P out of range for IF97 and MainFunc
    '  9110 = Input Temp out of range for IF97 and MainFunc
    '  9120 = Input P and Temp out of range for IF97 and MainFunc
    '  9130 = sp out of range
    '  9140 = Cp out of range
    '  9150 = entropy out of range
    '  9520 = density loop did not converge in IterateToGetDasme
    '  9530 = Converter did not converge in IterateToGetPsatTsat
    '********************************************************************************

#Region " Global Constants "
#End Region

    '====================================================================================
    '*  BEGIN FUNCTION GetRegion97_Pressure
    '====================================================================================
#Region "MAIN IAPWS-IF97 FUNCTION To Get Region Given Press and Temp"
    '* This subroutine determines the region based on the input information
    '* Restrictions:
    '*  1) Property Type can only be temperature, enthalpy, specific volume, density or entropy
#End Region
    Private Function GetRegion97_Pressure(ByRef Pressure As Double, ByRef PropertyType As Integer, ByRef PropertyValueIn As Double) As Integer
        ' In EXE_Mode a run-time error skips the failing statement and execution continues. A
        ' value whose assignment failed keeps its earlier value, and no error code is set for it.
        If EXE_Mode Then
            On Error Resume Next
        End If

#Region " Subroutine Variable Declarations "
        Dim Tsat As Double
        Dim Psat As Double
        Dim Der1 As Double, Der2 As Double
        Dim Psat23 As Double
        Dim DerL As Double, DerG As Double, TOL1 As Double
#End Region

        Dim Region As Integer
        Dim Val5 As Double
        Dim Val1 As Double
        Dim Val3Asme As Double
        ' Working copy of the input. Case 4 inverts this copy, not the caller's ByRef variable.
        Dim CheckedTemp As Double = PropertyValueIn
        Dim tmaxprop As Double
        Dim TOL As Double = 0.000001

        ' Pressure must lie between PMIN and 100 MPa for every property type, checked before the
        ' type is looked at.
        Region = 0

        'FLAGS MINPRESS AND MAXPRESS ERROR (EIC 9100)
        If Pressure < PMIN Or Pressure > 100 Then
            ErrorFlag = True
            ErrorNumber = 9100
            GetRegion97_Pressure = 0
            Exit Function
        End If

        Select Case PropertyType
            ' Type 2 is a temperature in K. The lower test multiplies by 1.001, so inputs down to
            ' about 272.88 K are accepted.
            Case 2
                'Check input temp range
                'FLAGS MINTEMPERATURE AND MAXTEMPERATURE ERROR (EIC 9110)
                If CheckedTemp * 1.001 < TMIN Or CheckedTemp > T5max Then
                    ErrorFlag = True
                    ErrorNumber = 9110
                    GetRegion97_Pressure = 0
                    Exit Function
                End If

                'FLAGS MAXPRESS ERROR (EIC 9100)
                If CheckedTemp >= TMAX And Pressure > P5max Then
                    ErrorFlag = True
                    ErrorNumber = 9100

                    GetRegion97_Pressure = 0

                    Exit Function
                End If

                If Pressure <= P5max And CheckedTemp >= TMAX And CheckedTemp <= T5max Then
                    GetRegion97_Pressure = 5

                    Exit Function
                ElseIf CheckedTemp > (TMAX) Then
                    ErrorFlag = True
                    ErrorNumber = 9110

                    GetRegion97_Pressure = 0

                    Exit Function

                ElseIf CheckedTemp <= T1max Then
                    ' Provisionally region 1. When the pressure is below PC it becomes 2 below the
                    ' saturation pressure and 4 within tolerance of it.
                    GetRegion97_Pressure = 1

                    If Pressure < PC And CheckedTemp < 647.096 Then
                        'compares the inputted pressure with saturation pressure at the input temperature
                        Psat = GetPsat(CheckedTemp)
                        If Pressure < TOL * P5max Then
                            TOL1 = Psat * TOL
                        Else
                            TOL1 = TOL
                        End If

                        ' Absolute tolerance of 1E-6 MPa on the saturation pressure. At PMIN
                        ' (0.0006112 MPa) that is about 0.16% of the pressure.
                        If Abs(Pressure - Psat) <= TOL1 Then
                            'Saturated Region
                            GetRegion97_Pressure = 4
                            Exit Function
                        Else
                            If Pressure < Psat Then

                                'Superheat region
                                GetRegion97_Pressure = 2

                                Exit Function
                            Else
                                'not a problem for region 1 values
                            End If

                        End If

                    End If

                Else
                    ' Here T1max < T < TMAX. Saturation is tested only below PC and 647.096 K.
                    ' Above T23max the state is region 2; otherwise the B23 pressure decides.
                    If Pressure < PC And CheckedTemp < 647.096 Then
                        Psat = GetPsat(CheckedTemp)
                        'inputted Pressure is equal to saturation pressure
                        If Abs(Pressure - Psat) <= TOL Then 'Saturated Region
                            GetRegion97_Pressure = 4
                            Exit Function
                        End If
                    End If
                    'if it is regular supercritical region then region 2
                    If CheckedTemp > T23max Then
                        GetRegion97_Pressure = 2

                        Exit Function
                    End If
                    'call function to get The Psat23 value for B23 Boundary
                    Psat23 = GetP23Boundary(CheckedTemp)
                    'compare the pressure with Psat23 

                    If Pressure > Psat23 Then 'pressure is greater than B23 boundary pressure
                        ' A pressure exactly on the B23 boundary goes to region 2.
                        GetRegion97_Pressure = 3

                        Exit Function
                    Else
                        'The pressure is less than B23 boundary pressure thus region = 2
                        GetRegion97_Pressure = 2

                        Exit Function
                    End If
                End If


            ' The limits come from evaluating the property at fixed pressure at TMIN, TMAX and
            ' T5max, so the tests treat the property as rising with temperature.
            Case 3
                If (Pressure) <= (P5max) Then
                    ' Val5 is the value at TMAX and Val3Asme the value at T5max. Above T5max is
                    ' out of range; above TMAX is region 5.
                    Val5 = GetASME97PropertyResults(3, 0, 5, Pressure, TMAX, 1, 1)

                    Val3Asme = GetASME97PropertyResults(3, 0, 5, Pressure, T5max, 1, 1)
                    If CheckedTemp > Val3Asme Then
                        'FLAGS OUT OF RANGE ERROR (EIC 9120)
                        ErrorFlag = True
                        ErrorNumber = 9120
                        GetRegion97_Pressure = 0
                        Exit Function
                    End If

                    If CheckedTemp > Val5 Then
                        GetRegion97_Pressure = 5
                        Exit Function
                    End If
                End If

                'Get Region 1 and 2 value to test against temperature
                'prop regions used for iterating to get sat temperature 
                'this is because temperature is always used as the input
                'in regions 1,2,4

                Val1 = GetASME97PropertyResults(3, 0, 1, Pressure, TMIN, 1, 1)

                Val3Asme = GetASME97PropertyResults(3, 0, 2, Pressure, TMAX, 1, 1)

                'FLAGS OUT OF RANGE ERROR (EIC 9120)
                If (CheckedTemp < Val1) Or (CheckedTemp > Val3Asme) Then
                    ErrorFlag = True
                    ErrorNumber = 9120
                    GetRegion97_Pressure = 0
                    Exit Function
                End If

                'CALCULATE saturation temperature and general pressure, get Tsat

                If Pressure < PC Then

                    Tsat = GetTsat(Pressure)

                    ' With type 1 the pressure is the given value. The liquid call (0) and the
                    ' vapour call (1) overwrite Tsat with the saturation temperature and put the
                    ' saturation density into Der1 and Der2. Pressure comes back unchanged.
                    IterateToGetPsatTsat(1, Pressure, _
                        0, 4, Pressure, Tsat, Der1, 1)
                    If ErrorNumber > 0 Then
                        Exit Function
                    End If
                    'UPDATE TO GET PSAT AND TSAT FOR SATURATED STEAM STATE

                    IterateToGetPsatTsat(1, Pressure, _
                        1, 4, Pressure, Tsat, Der2, 1)
                    If ErrorNumber > 0 Then
                        Exit Function
                    End If

                    ' These are property values on the liquid and vapour saturation lines.
                    ' Anything between them, ends included, is region 4.
                    DerL = GetASME97PropertyResults(3, 0, 4, Pressure, Tsat, Der1, 1)

                    DerG = GetASME97PropertyResults(3, 1, 4, Pressure, Tsat, Der2, 1)

                    ' Output is in IAPWS units (we hope)
                    If CheckedTemp >= DerL And CheckedTemp <= DerG Then
                        GetRegion97_Pressure = 4
                        Exit Function
                    End If
                End If

                ' P3Min is below PC, so on this path DerL and DerG were already set above. A value
                ' between them has already returned region 4, so one of the two branches below
                ' applies.
                If (Pressure <= P3Min) Then
                    If CheckedTemp < DerL Then
                        GetRegion97_Pressure = 1

                        Exit Function
                    ElseIf CheckedTemp > DerG Then
                        GetRegion97_Pressure = 2

                        Exit Function
                    End If

                Else

                    ' Above P3Min: region 1 up to the value at T1max, region 2 from the value at
                    ' the B23 temperature, and region 3 in between.
                    Val1 = GetASME97PropertyResults(3, 0, 1, Pressure, T1max, 1, 1)
                    If CheckedTemp <= Val1 Then
                        GetRegion97_Pressure = 1

                        Exit Function

                    Else
                        'Gets boundary value in region 2 and 3
                        'used to establish region 2 and 3 IF97 requirement
                        tmaxprop = GetT23Boundary(Pressure)

                        Val3Asme = GetASME97PropertyResults(3, 0, 2, Pressure, tmaxprop, 1, 1)
                        If CheckedTemp >= Val3Asme Then
                            GetRegion97_Pressure = 2
                            Exit Function
                        Else

                            GetRegion97_Pressure = 3

                            Exit Function

                        End If
                    End If
                End If
            Case 4, 5
                If PropertyType = 4 Then
                    ' From here on, type 4 is compared as its reciprocal, against bounds built
                    ' with property code 5 or from reciprocal saturation densities. Only the local
                    ' copy changes.
                    CheckedTemp = 1 / CheckedTemp
                End If

                If Pressure <= P5max Then

                    ' Here Val3Asme is the value at TMAX and Val5 the value at T5max, the reverse
                    ' of Case 3.
                    Val3Asme = GetASME97PropertyResults(5, 0, 5, Pressure, TMAX, 1, 1)

                    Val5 = GetASME97PropertyResults(5, 0, 5, Pressure, T5max, 1, 1)

                    If CheckedTemp > Val5 Then

                        'FLAGS OUT OF RANGE ERROR (EIC 9130 OR 9140)
                        ErrorFlag = True
                        If PropertyType = 5 Then
                            ErrorNumber = 9130
                        Else
                            ErrorNumber = 9140
                        End If
                        GetRegion97_Pressure = 0
                        Exit Function

                    ElseIf CheckedTemp > Val3Asme Then
                        'We know the Pressure and property combination is in region 5

                        GetRegion97_Pressure = 5
                        Exit Function

                    End If
                End If

                '**********************************************************************************

                'GET TWO LIMITS ALLOWED FOR TMIN AND TMAX

                '*************************************************
                Val1 = GetASME97PropertyResults(5, 0, 1, Pressure, TMIN, 1, 1)

                Val3Asme = GetASME97PropertyResults(5, 0, 2, Pressure, TMAX, 1, 1)
                '*************************************************


                'FLAGS OUT OF RANGE ERROR (EIC 9130 OR 9140)

                If CheckedTemp < Val1 Or CheckedTemp > Val3Asme Then
                    ErrorFlag = True
                    If PropertyType = 5 Then
                        ErrorNumber = 9130
                    Else
                        ErrorNumber = 9140
                    End If
                    GetRegion97_Pressure = 0
                    Exit Function
                End If

                'We know it is in region 1, 2, 3 or 4

                '*************************
                If Pressure < PC Then

                    Tsat = GetTsat(Pressure)
                    ' Above T1max the saturation states are found by iteration, and the bounds are
                    ' the reciprocals of the two saturation densities. At or below T1max, property
                    ' code 5 is evaluated directly and Der1 and Der2 are not set.
                    If Tsat > T1max Then
                        IterateToGetPsatTsat(1, Pressure, _
                            0, 4, Pressure, Tsat, Der1, 1)
                        If ErrorNumber > 0 Then
                            Exit Function
                        End If
                        'UPDATE TO GET PSAT AND TSAT FOR SATURATED STEAM STATE

                        IterateToGetPsatTsat(1, Pressure, _
                            1, 4, Pressure, Tsat, Der2, 1)
                        If ErrorNumber > 0 Then
                            Exit Function
                        End If
                        DerL = 1 / Der1
                        DerG = 1 / Der2
                    Else
                        DerL = GetASME97PropertyResults(5, 0, 4, Pressure, Tsat, 1, 1)
                        DerG = GetASME97PropertyResults(5, 1, 4, Pressure, Tsat, 1, 1)
                    End If
                    If CheckedTemp >= DerL And CheckedTemp <= DerG Then
                        GetRegion97_Pressure = 4
                        Exit Function
                    End If
                End If

                ' Same rule as in Case 3: DerL and DerG come from the saturation step above.
                If (Pressure <= P3Min) Then
                    If CheckedTemp < DerL Then
                        GetRegion97_Pressure = 1

                        Exit Function

                    ElseIf CheckedTemp > DerG Then
                        GetRegion97_Pressure = 2

                        Exit Function
                    End If

                Else

                    Val1 = GetASME97PropertyResults(5, 0, 1, Pressure, T1max, 1, 1)
                    If CheckedTemp <= Val1 Then
                        GetRegion97_Pressure = 1

                        Exit Function
                    Else
                        'Gets boundary value in region 2 and 3
                        'used to establish region 2 and 3 IF97 requirement
                        tmaxprop = GetT23Boundary(Pressure)

                        Val3Asme = GetASME97PropertyResults(5, 0, 2, Pressure, tmaxprop, 1, 1)

                        If CheckedTemp >= Val3Asme Then
                            GetRegion97_Pressure = 2
                            Exit Function
                        Else
                            GetRegion97_Pressure = 3

                            Exit Function
                        End If

                    End If
                End If
            Case 6
                If (Pressure) <= (P5max) Then
                    Val3Asme = GetASME97PropertyResults(6, 0, 5, Pressure, TMAX, 1, 1)

                    Val5 = GetASME97PropertyResults(6, 0, 5, Pressure, T5max, 1, 1)

                    'FLAGS OUT OF RANGE ERROR (EIC 9150)
                    If CheckedTemp > (Val5) Then
                        ErrorFlag = True
                        ErrorNumber = 9150
                        GetRegion97_Pressure = 0
                        Exit Function
                    End If

                    ' A value equal to the TMAX limit counts as region 5 here, whereas Cases 3 to
                    ' 5 need it to be strictly above.
                    If CheckedTemp >= (Val3Asme) Then
                        GetRegion97_Pressure = 5
                        Exit Function
                    End If

                End If

                Val1 = GetASME97PropertyResults(6, 0, 1, Pressure, TMIN, 1, 1)

                Val3Asme = GetASME97PropertyResults(6, 0, 2, Pressure, TMAX, 1, 1)

                'FLAGS OUT OF RANGE ERROR (EIC 9150)
                If (CheckedTemp < (Val1)) Or (CheckedTemp > (Val3Asme)) Then
                    ErrorFlag = True
                    ErrorNumber = 9150
                    GetRegion97_Pressure = 0
                    Exit Function
                End If

                If (Pressure) < (PC) Then

                    Tsat = GetTsat(Pressure)

                    IterateToGetPsatTsat(1, Pressure, _
                        0, 4, Pressure, Tsat, Der1, 1)
                    If ErrorNumber > 0 Then
                        Exit Function
                    End If
                    'UPDATE TO GET PSAT AND TSAT FOR SATURATED STEAM STATE

                    IterateToGetPsatTsat(1, Pressure, _
                        1, 4, Pressure, Tsat, Der2, 1)
                    If ErrorNumber > 0 Then
                        Exit Function
                    End If

                    DerL = GetASME97PropertyResults(6, 0, 4, Pressure, Tsat, Der1, 1)

                    DerG = GetASME97PropertyResults(6, 1, 4, Pressure, Tsat, Der2, 1)

                    ' Output is in IAPWS units (we hope)

                    If (CheckedTemp) >= (DerL) And (CheckedTemp) <= (DerG) Then
                        GetRegion97_Pressure = 4
                        Exit Function
                    End If

                End If


                ' As in Case 3, DerL and DerG are set on this path because P3Min is below PC.
                If (Pressure <= P3Min) Then
                    If (CheckedTemp) < (DerL) Then
                        GetRegion97_Pressure = 1

                        Exit Function


                    ElseIf (CheckedTemp) > (DerG) Then
                        GetRegion97_Pressure = 2
                        Exit Function
                    End If

                Else

                    Val1 = GetASME97PropertyResults(6, 0, 1, Pressure, T1max, 1, 1)
                    If (CheckedTemp) <= (Val1) Then
                        GetRegion97_Pressure = 1
                        Exit Function
                    Else
                        'Gets boundary value in region 2 and 3
                        'used to establish region 2 and 3 requirement
                        tmaxprop = GetT23Boundary(Pressure)

                        Val3Asme = GetASME97PropertyResults(6, 0, 2, Pressure, tmaxprop, 1, 1)


                        If (CheckedTemp) >= (Val3Asme) Then
                            GetRegion97_Pressure = 2
                            Exit Function
                        Else
                            GetRegion97_Pressure = 3
                        End If

                    End If
                End If
        End Select

    End Function
    '====================================================================================
    '*  END FUNCTION GetRegion97_Pressure
    '====================================================================================
#Region "IAPWS-IF97 FUNCTION: GetT23Boundary"
    'PLocal - pressure in MPa
#End Region
    Private Function GetT23Boundary(ByRef PLocal As Double) As Double
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Inverse of the B23 boundary line, giving temperature in K from pressure in MPa. Below
        ' 13.91883977887 MPa the square root argument is negative and the result is NaN.
        ' GetRegion97_Pressure only calls this above P3Min. Worked: 16.529 MPa gives about 623.15
        ' K (T1max), and 100 MPa gives about 863.15 K (T23max).
        Return 572.54459862746 + Sqrt((PLocal - 13.91883977887) / 0.0010192970039326)

    End Function
    'TLocal - temperature in K
    Private Function GetP23Boundary(ByRef TLocal As Double) As Double
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The B23 boundary line as GetT23Boundary inverts it, giving pressure in MPa from
        ' temperature in K: 623.15 K gives about 16.529 MPa and 863.15 K about 100 MPa.
        Return 13.91883977887 + 0.0010192970039326 * (TLocal - 572.54459862746) ^ 2

    End Function
    ''' <summary>
    ''' Saturation pressure in MPa from temperature in K, by the IF97 region 4 saturation equation,
    ''' valid from TMIN to TC. Worked: 300 K gives 0.00353658941 MPa and 500 K gives 2.63889776 MPa.
    ''' </summary>
    Private Function GetPsat(ByRef TLocal As Double) As Double
        Dim n(10) As Double
        Dim Theta As Double, A As Double, B As Double, C As Double
        If EXE_Mode Then
            On Error Resume Next
        End If

        n(1) = 1167.0521452767
        n(2) = -724213.16703206
        n(3) = -17.073846940092
        n(4) = 12020.82470247
        n(5) = -3232555.0322333
        n(6) = 14.91510861353
        n(7) = -4823.2657361591
        n(8) = 405113.40542057
        n(9) = -0.23855557567849
        n(10) = 650.17534844798

        Theta = TLocal + n(9) / (TLocal - n(10))
        A = Theta ^ 2 + n(1) * Theta + n(2)
        B = n(3) * Theta ^ 2 + n(4) * Theta + n(5)
        C = n(6) * Theta ^ 2 + n(7) * Theta + n(8)

        Return (2 * C / (-B + Sqrt(B ^ 2 - 4 * A * C))) ^ 4

    End Function
    ''' <summary>
    ''' Saturation temperature in K from pressure in MPa, the inverse form of the same region 4
    ''' equation, valid from PMIN to PC. Worked: 0.1 MPa gives 372.755919 K and 10 MPa 584.149488 K.
    ''' </summary>
    Private Function GetTsat(ByRef PLocal As Double) As Double
        Dim n(10) As Double
        Dim Beta As Double, E As Double, F As Double, G As Double, D As Double
        If EXE_Mode Then
            On Error Resume Next
        End If

        n(1) = 1167.0521452767
        n(2) = -724213.16703206
        n(3) = -17.073846940092
        n(4) = 12020.82470247
        n(5) = -3232555.0322333
        n(6) = 14.91510861353
        n(7) = -4823.2657361591
        n(8) = 405113.40542057
        n(9) = -0.23855557567849
        n(10) = 650.17534844798

        Beta = PLocal ^ 0.25
        E = Beta ^ 2 + n(3) * Beta + n(6)
        F = n(1) * Beta ^ 2 + n(4) * Beta + n(7)
        G = n(2) * Beta ^ 2 + n(5) * Beta + n(8)
        D = 2 * G / (-F - Sqrt(F ^ 2 - 4 * E * G))

        Return (n(10) + D - Sqrt((n(10) + D) ^ 2 - 4 * (n(9) + n(10) * D))) / 2

    End Function
#Region "IAPWS-IF97 SUBROUTINE: IterateToGetPsatTsat"
    'XXXX   Rewrote the iterative procedure in terms of the temperature
    '       because this equation set is now based on the temperature
    '       rather than the pressure  XXXXXXXXXX
    'UserPropType - integer defining the property type whose value is always provided
    'PropValue    - property value provided by the user (double) in current IAPWS units
    'stateSaturation-integer variable (-) defining the state that is requested saturated
    '               liquid (liq.) or saturated vapor (vap.)
    '               0 = saturated liquid
    '               1 = saturated vapor
    'Region -       integer (-) used to return the region at which the saturated
    '               liquid and gas properties are calculated (1,2, or 4)
    'Tasme -        double (deg K) used to return the value of the saturation
    '               temperature calculated from the secant iteration procedure
    '               (either liq or gas depending on stateSaturation)
    'Pasme -        double (Mpa) used to return the value of the saturated
    '               pressure corresponding to the Tasme
    'Dasme -        double (kg/M3) used as an initial guess in calculating
    '               the saturated property depending on Tasme
    '               at the end of this procedure it contains the actual value
    '               from the search procedure in this procedure or a call to an ancillary function
    'Qual -         double value containing the quality of the fluid (between 0 and 1 unitless)
#End Region
    Private Sub IterateToGetPsatTsat(ByRef UserPropType As Integer, ByRef PropValue As Double, _
        ByRef stateSaturation As Integer, ByRef Region As Integer, ByRef Pasme As Double, _
        ByRef Tasme As Double, ByRef Dasme As Double, ByRef Qual As Double)

        Dim Prop0 As Double, Temp0 As Double, Temp1 As Double, Prop1 As Double
        Dim TempTmp As Double
        Dim n As Integer
        Dim SlopeSign As Double, Prop2 As Double
        Dim m As Integer
        Dim Val2 As Double, Val1 As Double
        Dim DataOfVal1 As Double, DataOfVal2 As Double, DataOfVal0 As Double
        Dim RelError As Double
        Dim PropertyValue As Double
        Dim NumIterations As Integer, Upper As Integer
        Dim FirstPass As Boolean
        Dim calcTVal() As Double, calcDVal() As Double, CalcPVal() As Double
        Dim BLocal As Double, TLocal As Double
        ReDim CalcPVal(2)
        ReDim calcDVal(2)
        ReDim calcTVal(2)

        'CHECK STATUS OF RUN MODE
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Only ErrorFlag is reset; ErrorNumber keeps any earlier value.
        ErrorFlag = False
        ' Starting densities for the region-3 solve above T1max: BLocal on the liquid side, TLocal
        ' on the vapour side.
        BLocal = 516.26
        TLocal = 152.11
        ' Only a vapour-side type 3 search can take two passes. Above HvatTmin the first pass
        ' covers TMIN to T_HvMax and the second covers T_HvMax to the critical point. At or below
        ' HvatTmin only the upper interval is searched. A liquid-side type 3 search and every
        ' other type make one pass from TMIN to the critical point.
        If (UserPropType = 3) And (stateSaturation = 1) Then
            If (PropValue <= HvatTmin) Then
                FirstPass = False
                Upper = 1
            Else
                FirstPass = True
                Upper = 2
            End If
        Else
            FirstPass = False
            Upper = 1
        End If
        For m = 1 To Upper
            Select Case UserPropType
                Case 3

                    If FirstPass And (stateSaturation = 1) Then
                        'PropValue contains H
                        Temp1 = TMIN
                        Prop1 = GetPsat(Temp1)

                        Val1 = GetASME97PropertyResults(4, stateSaturation, Region, Prop1, Temp1, Val1, 0)

                        DataOfVal1 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, Prop1, Temp1, Val1, Qual)
                        TempTmp = T_HvMax '508.15
                        Prop2 = GetPsat(TempTmp)
                        Val2 = GetASME97PropertyResults(4, stateSaturation, Region, Prop2, TempTmp, Val2, 0)
                        DataOfVal2 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, Prop2, TempTmp, Val2, Qual)
                        FirstPass = False
                    ElseIf stateSaturation = 1 Then
                        Temp1 = T_HvMax '508.15
                        Prop1 = GetPsat(Temp1)

                        Val1 = GetASME97PropertyResults(4, stateSaturation, Region, Prop1, Temp1, Val1, 0)

                        DataOfVal1 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, Prop1, Temp1, Val1, Qual)

                        'upper bound at the critical point
                        TempTmp = 647.096
                        ' At the critical end, the pressure and density are fixed values rather
                        ' than results of GetPsat and property code 4.
                        Prop2 = 22.064
                        Val2 = 322.0
                        DataOfVal2 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, Prop2, TempTmp, Val2, Qual)

                    Else
                        Temp1 = TMIN
                        Prop1 = GetPsat(Temp1)

                        Val1 = GetASME97PropertyResults(4, stateSaturation, Region, Prop1, Temp1, Val1, 0)

                        DataOfVal1 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, Prop1, Temp1, Val1, Qual)

                        'upper bound at the critical point
                        TempTmp = 647.096
                        Prop2 = 22.064
                        Val2 = 322.0
                        DataOfVal2 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, Prop2, TempTmp, Val2, Qual)

                    End If

                Case Else

                    Temp1 = TMIN
                    Prop1 = GetPsat(Temp1)

                    Val1 = GetASME97PropertyResults(4, stateSaturation, Region, Prop1, Temp1, Val1, 0)

                    DataOfVal1 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, Prop1, Temp1, Val1, Qual)

                    TempTmp = 647.096
                    Prop2 = 22.064
                    Val2 = 322.0
                    DataOfVal2 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, Prop2, TempTmp, Val2, Qual)
            End Select
            ' SlopeSign records whether the property falls with temperature across the bracket.
            ' The end-replacement test below then keeps the target between DataOfVal1 and
            ' DataOfVal2 in either case.
            If (DataOfVal2 < DataOfVal1) Then
                SlopeSign = -1
            Else
                SlopeSign = 1
            End If
            n = 0
            Do
                n = n + 1

                ' The first five steps interpolate linearly between the bracket ends. From the
                ' sixth step on the bracket is halved, which keeps it shrinking even when one end
                ' stalls. For 273.15 to 647.096 K, twenty halvings leave a width of about 0.00036
                ' K.
                If n < 6 Then
                    Temp0 = Temp1 + ((TempTmp - Temp1) / (DataOfVal2 - DataOfVal1) * (PropValue - DataOfVal1))
                Else
                    Temp0 = (Temp1 + TempTmp) * 0.5
                End If
                'SOLVE FOR PRESSURE AT INTERMEDIATE TEMPERATURE

                PropertyValue = GetPsat(Temp0)

                'Solve for Intermediate values of density
                If (Temp0 >= T1max) Then
                    If (stateSaturation = 0) Then
                        Prop0 = BLocal
                    Else
                        Prop0 = TLocal
                    End If
                    ' Solves the region-3 density whose pressure equals the saturation pressure at
                    ' Temp0. The same variable is passed as target and as Pasme.
                    IterateToGetDasme(1, PropertyValue, stateSaturation, 3, PropertyValue, Temp0, Prop0)
                    If ErrorNumber > 0 Then
                        Exit Sub
                    End If
                Else
                    ' Below T1max the density argument comes straight from property code 4.
                    Prop0 = GetASME97PropertyResults(4, stateSaturation, Region, PropertyValue, Temp0, Prop0, 0)
                End If
                DataOfVal0 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, PropertyValue, Temp0, Prop0, 0)
                ' The error is relative unless the target is zero, in which case the absolute
                ' difference is used.
                If PropValue <> 0 Then

                    RelError = (PropValue - DataOfVal0) / PropValue

                Else

                    RelError = (PropValue - DataOfVal0)

                End If
                ' The end on the same side of the target as the new point is replaced, so Temp1
                ' and TempTmp always enclose the answer.
                If ((SlopeSign * DataOfVal0) > (SlopeSign * PropValue)) Then

                    TempTmp = Temp0
                    Prop2 = PropertyValue
                    Val2 = Prop0
                    DataOfVal2 = DataOfVal0
                Else


                    Temp1 = Temp0
                    Prop1 = PropertyValue
                    Val1 = Prop0
                    DataOfVal1 = DataOfVal0
                End If

            Loop While Abs(RelError) >= 0.0001 And n <= TStar5
            ' The loop allows up to TStar5 + 1 passes. Only a pass that ends unconverged at the
            ' cap sets 9530, and the sub then returns without touching its outputs.
            If (n > TStar5) And (Abs(RelError) >= 0.0001) Then
                ErrorFlag = True

                ErrorNumber = 9530
                Exit Sub

            End If
            ' Per pass, CalcPVal receives the converged temperature, calcDVal the saturation
            ' pressure and calcTVal the density. The outputs below read them in that sense.
            CalcPVal(m) = Temp0
            calcDVal(m) = PropertyValue
            calcTVal(m) = Prop0

        Next m
        ' With a single pass the result is read from slot 1 of the arrays.
        If (Upper > 1) Then
            NumIterations = Upper
        Else
            NumIterations = 1
        End If

        ' The given property is handed back unchanged as its own output: type 2 into Tasme, type 1
        ' into Pasme, type 4 into Dasme. With type 1 this leaves a ByRef pressure unchanged even
        ' when the same variable is passed as both PropValue and Pasme.
        If UserPropType <> 2 Then
            Tasme = CalcPVal(NumIterations)
        Else
            Tasme = PropValue
        End If
        If UserPropType <> 1 Then
            Pasme = calcDVal(NumIterations)
        Else
            Pasme = PropValue
        End If
        If UserPropType <> 4 Then
            Dasme = calcTVal(NumIterations)
        Else
            Dasme = PropValue
        End If
    End Sub
#Region "   Get Thermal Conductivity"
#End Region
    ''' <summary>
    ''' Thermal conductivity from temperature in K and density in kg/m3. It is the sum of a
    ''' dilute-gas term, a background term and a critical term, all in reduced quantities. At TVal =
    ''' 647.26 the dilute-gas sum is 0.05163316.
    ''' </summary>
    Private Function GetThermCond(ByRef TVal As Double, ByRef RhoIn As Double) As Double
        'ASME/STS 4-1998 (AMERICAN NATIONAL STANDARD) FOR THE
        'THERMAL CONDUCTIVITY OF WATER AND STEAM
        '********************************************************************************
        'RHO - DENSITY IN kg/M3
        'TVAL - TEMPERATURE IN K
        '
        '********************************************************************************
        Dim DD1 As Double, Rho_Bar As Double

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim aL0(3) As Double
        aL0(0) = 0.0102811
        aL0(1) = 0.0299621
        aL0(2) = 0.0156146
        aL0(3) = -0.00422464
        Dim bL(2) As Double
        bL(0) = -0.39707
        bL(1) = 0.400302
        bL(2) = 1.06
        Dim At(2) As Double
        At(1) = -0.171587
        At(2) = 2.39219

        Dim LamOverline1 As Double, Expo1 As Double
        Dim XForAnom As Double
        Dim Xi As Double, Delt As Double
        'FOR CRITICAL INCREMENT TO THERMAL CONDUCANCE
        Dim cbar(4) As Double
        cbar(1) = 0.0701309
        cbar(2) = 0.011852
        cbar(3) = 0.00169937
        cbar(4) = -1.02

        Dim sumai(6) As Double
        sumai(1) = 0.642857
        sumai(2) = -4.11717
        sumai(3) = -6.17937
        sumai(4) = 0.00308976
        sumai(5) = 0.0822994
        sumai(6) = 10.0932

        Dim Tbar As Double, I As Integer
        Dim RhoTmp As Double, LambdaTmp As Double

        ''REDUCED QUANTITIES FOR FUNCTION

        Tbar = TVal / 647.26
        Rho_Bar = RhoIn / 317.7

        '======================================================================
        'DILUTE GAS COEFFICIENTS
        DD1 = 0

        'SUMMING THE ACTUAL CALCS
        For I = 0 To 3
            DD1 = DD1 + aL0(I) * Pow(Tbar, I)
        Next I

        RhoTmp = (Sqrt(Tbar) * DD1)

        '======================================================================
        'FINITE DENSITY, BACKGROUND COEFFICIENTS
        DD1 = At(1) * Pow((Rho_Bar + At(2)), 2)

        LambdaTmp = (bL(0) + bL(1) * Rho_Bar + bL(2) * Exp(DD1))

        '======================================================================
        'CRITICAL COMPONENT
        XForAnom = (Abs(Tbar - 1) + sumai(4))

        ' The sumai(4) offset keeps XForAnom positive at Tbar = 1, so the 0.6 power stays finite.
        ' There XForAnom = 0.00308976 and Xi is about 4.64.
        Xi = 2 + sumai(5) / Pow((XForAnom), 0.6)

        ' At or above the critical temperature (Tbar of at least 1) the reciprocal form is used.
        ' Below it, the power form is used.
        If (Tbar) >= 1 Then
            Delt = 1 / (XForAnom)
        Else
            Delt = (sumai(6) / Pow((XForAnom), 0.6))
        End If

        Expo1 = sumai(1) * (1 - Pow(Rho_Bar, 2.8))
        DD1 = (cbar(1) / Pow(Tbar, 10) + cbar(2)) * Pow(Rho_Bar, 1.8) * Exp(Expo1)

        Expo1 = ((Xi) / (1 + (Xi))) * (1 - Pow(Rho_Bar, (1 + (Xi))))


        'PART1

        DD1 = DD1 + (cbar(3) * (Delt) * Pow(Rho_Bar, (Xi)) * Exp(Expo1))

        ' At RhoIn = 0 the division gives negative infinity and Exp returns 0. This term then
        ' drops out instead of raising an error.
        Expo1 = (sumai(2) * Pow(Tbar, (3 / 2)) + sumai(3) / Pow(Rho_Bar, 5))

        LamOverline1 = DD1 + cbar(4) * Exp(Expo1)

        '======================================================================
        'SUM OF 2,3, &4, AS OF EQN 12
        GetThermCond = RhoTmp + LambdaTmp + LamOverline1

    End Function
#Region "   Get Viscosity"
    'ASME/STS 4-1998 - Viscosity of Water and Steam

#End Region
    ''' <summary>
    ''' Viscosity from temperature in K and density in kg/m3, as a dilute-gas term times an
    ''' exponential density correction. Worked: TVal = 647.226 and RhoIn = 317.763 give AlZero =
    ''' 2.355672, ViscReduced = 0.42451, XTerm = 0.5132047 and a result of about 3.906E-05.
    ''' </summary>
    Private Function GetViscosity(ByRef TVal As Double, ByRef RhoIn As Double) As Double
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim ViscReduced As Double, Rho_Bar_H2O As Double
        Dim ITmp As Integer
        Dim T1Tmp As Integer

        'FOR  14.21 EQUATION
        Dim aL0(3) As Double
        aL0(0) = 1
        aL0(1) = 0.978197
        aL0(2) = 0.579829
        aL0(3) = -0.202354

        'FOR 15 - Finite Density
        Dim Coef15(5, 6) As Double
        Coef15(0, 0) = 0.5132047
        Coef15(1, 0) = 0.3205656
        Coef15(4, 0) = -0.7782567
        Coef15(5, 0) = 0.1885447
        Coef15(0, 1) = 0.2151778
        Coef15(1, 1) = 0.7317883
        Coef15(2, 1) = 1.241044
        Coef15(3, 1) = 1.476783
        Coef15(0, 2) = -0.2818107
        Coef15(1, 2) = -1.070786
        Coef15(2, 2) = -1.263184
        Coef15(0, 3) = 0.1778064
        Coef15(1, 3) = 0.460504
        Coef15(2, 3) = 0.2340379
        Coef15(3, 3) = -0.4924179
        Coef15(0, 4) = -0.0417661
        Coef15(3, 4) = 0.1600435
        Coef15(1, 5) = -0.01578386
        Coef15(3, 6) = -0.003629481

        Dim Tau As Double, Delt As Double, XTerm As Double
        Dim AlZero As Double, Bowh2o As Double, TauNew As Double

        Tau = TVal / 647.226
        Rho_Bar_H2O = RhoIn / 317.763

        TauNew = (1 / Tau) - 1
        Delt = Rho_Bar_H2O - 1
        'DILUTE-GAS VISCOSITY COEFFICIENT

        AlZero = 0
        For ITmp = 0 To 3
            AlZero = AlZero + (aL0(ITmp) / Pow(Tau, ITmp))
        Next ITmp

        ViscReduced = Sqrt(Tau) / AlZero

        'RESIDUAL VISCOSITY TO BE ADDED (FINITE AND BACKGROUND)

        XTerm = 0
        ' Sum of Coef15(i, j) * TauNew^i * Delt^j. Cells never assigned hold zero and are skipped.
        ' Pow(0, 0) is 1, so at Tau = 1 and Rho_Bar_H2O = 1 only Coef15(0, 0) contributes.
        For ITmp = 0 To 5
            AlZero = Pow(TauNew, ITmp)
            For T1Tmp = 0 To 6
                If Coef15(ITmp, T1Tmp) <> 0 Then
                    XTerm = XTerm + (Coef15(ITmp, T1Tmp) * AlZero * Pow(Delt, T1Tmp))
                End If
            Next T1Tmp
        Next ITmp

        'FINALLY AS OF EQN 13.3
        XTerm = XTerm * Rho_Bar_H2O

        Bowh2o = Exp(XTerm)

        'GET VISCOSITY OUT AND MAKE SURE IT MATCHES PDF FILE

        GetViscosity = ViscReduced * Bowh2o * 0.000055071

    End Function
#Region "  SetStmCalcGuessProp"
#End Region
    ''' <summary>
    ''' Converts to English units according to IFlag. Flags 5, 7 and any other value return InValue
    ''' unchanged.
    ''' </summary>
    Private Function SetStmCalcGuessProp(ByRef IFlag As Integer, ByRef InValue As Double, _
        ByRef InUnits As String) As Double
        If EXE_Mode Then
            On Error Resume Next
        End If
        'CONVERT VALUES FROM CURRENT INSERT UNITS TO ENGLISH UNITS
        '
        'IFLAG IS FLAG THAT DETERMINES WHAT TYPE OF UNITS TO USE
        ' IFlag = 1 convert to psia
        ' IFlag = 2 convert to deg. R
        ' IFlag = 3 convert to Btu/lbm
        ' IFlag = 4 convert to lbm/ft3
        ' IFlag = 6 convert to Btu/lbm-R
        ' IFlag = 8 convert to decimal

        ' INVALUE IS VALUE TO BE CONVERTED
        ' INUNITS IS UNITS THAT VALUE IS CONVERTED FROM (INSERT UNITS)
        Select Case IFlag
            Case 1
                SetStmCalcGuessProp = UNITS.ConvertPressure(InValue, InUnits, "psia", -1)
            Case 2
                SetStmCalcGuessProp = UNITS.ConvertTemperature(InValue, InUnits, "deg. R")
            Case 3
                SetStmCalcGuessProp = InValue * UNITS.Convert_To_Btu_p_lbm(InUnits)
            Case 4
                SetStmCalcGuessProp = InValue * UNITS.Convert_To_lbm_ft3(InUnits)
            Case 6
                SetStmCalcGuessProp = InValue * UNITS.Convert_To_Btu_p_lbm_R(InUnits)
            Case 8
                SetStmCalcGuessProp = InValue * UNITS.Convert_To_Decimal(InUnits)
            Case Else
                SetStmCalcGuessProp = InValue
        End Select

    End Function
#Region " Write IF97 SUBROUTINE: IterateToGetTamse  "
    'UserPropType - integer defining the property type whose value is always provided
    'PropInASMEUnits - property value provided by the user double) in ASME Units

    'stateSaturation-integer variable (-) defining the state that is requested saturated
    '               liquid (liq.) or saturated vapor (vap.)
    '               0 = saturated liquid
    '               1 = saturated vapor
    'Region -       integer (-) used to return the region at which the saturated
    '               liquid and gas properties are calculated (1,2, or 4)
    'Tasme -        double (deg K) used to return the value of the saturation
    '               temperature calculated from the secant iteration procedure
    '               (either liq or gas depending on stateSaturation)
    'Pasme -        double (Mpa) used to return the value of the saturated
    '               pressure corresponding to the Tasme
    'Dasme -        double (kg/M3) used as an initial guess in calculating
    '               the saturated property depending on Tasme
    '               at the end of this procedure it contains the actual value
    '               from the search procedure in this procedure or a call to an ancillary function
#End Region
    ''' <summary>
    ''' Same search as IterateToGetDasme, but on temperature at fixed Pasme and Dasme. Tasme is both
    ''' the starting guess and the result.
    ''' </summary>
    Private Sub IterateToGetTamse(ByRef UserPropType As Integer, ByRef PropInASMEUnits As Double, _
       ByRef stateSaturation As Integer, ByRef Region As Integer, ByRef Pasme As Double, _
       ByRef Tasme As Double, ByRef Dasme As Double)

        Dim NumIterations As Integer, Temp1 As Double
        Dim Fslope As Double, Val1 As Double, Val2 As Double
        If EXE_Mode Then
            On Error Resume Next
        End If

        NumIterations = 0
        Do
            'Returns the property value for the inputted pressure, temp, specifier,
            '   stateSaturation, Region
            Val1 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, Pasme, Tasme, Dasme, 0)
            'If the difference of Val1 and actual property is 0 then exit loop and sub
            If Abs((Val1 - PropInASMEUnits) / PropInASMEUnits) < 0.000001 Then
                Exit Do

            End If
            ' There are at most 100 updates. At the cap the last estimate is kept and no error
            ' code is set.
            NumIterations = NumIterations + 1

            ' Forward step of 0.5% in temperature for the slope; Tasme = 500 K gives 502.5 K.
            Temp1 = Tasme * 1.005

            Val2 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, Pasme, Temp1, Dasme, 0)

            Fslope = (Val1 - Val2) / (Tasme - Temp1)

            If Not Fslope = 0.0 Then

                Tasme = Tasme + (PropInASMEUnits - Val1) / Fslope
            Else
                ' A flat slope gives no Newton step, so the estimate is pushed up by 1% and the
                ' loop tries again.
                Tasme = Tasme * 1.01
            End If
        Loop While NumIterations < 100.0
    End Sub

#Region "IAPWS-IF97 SUBROUTINE: IterateToGetDasme"
    'UserPropType - integer defining the property type whose value is always provided
    'PropInASMEUnits - property value provided by the user double) in ASME Units

    'stateSaturation-integer variable (-) defining the state that is requested saturated
    '               liquid (liq.) or saturated vapor (vap.)
    '               0 = saturated liquid
    '               1 = saturated vapor
    'Region -       integer (-) used to return the region at which the saturated
    '               liquid and gas properties are calculated (1,2, or 4)
    'Tasme -        double (deg K) used to return the value of the saturation
    '               temperature calculated from the secant iteration procedure
    '               (either liq or gas depending on stateSaturation)
    'Pasme -        double (Mpa) used to return the value of the saturated
    '               pressure corresponding to the Tasme
    'Dasme -        double (kg/M3) used as an initial guess in calculating
    '               the saturated property depending on Tasme
    '               at the end of this procedure it contains the actual value
    '               from the search procedure in this procedure or a call to an ancillary function

    'Added this routine in 6.0 to make all constant pressure estimates for d from t more robust
#End Region

    ''' <summary>
    ''' Newton-style search on density at fixed Pasme and Tasme until property UserPropType matches
    ''' PropInASMEUnits. Dasme is both the starting guess and the result. With type 1, as
    ''' IterateToGetPsatTsat calls it, it finds the density that reproduces the given pressure.
    ''' </summary>
    Private Sub IterateToGetDasme(ByRef UserPropType As Integer, ByRef PropInASMEUnits As Double, _
       ByRef stateSaturation As Integer, ByRef Region As Integer, ByRef Pasme As Double, _
       ByRef Tasme As Double, ByRef Dasme As Double)
        Dim RhoTemp1 As Double, NumIterations As Integer, PropSlope As Double, Val2 As Double
        Dim Val1 As Double
        If EXE_Mode Then
            On Error Resume Next
        End If

        NumIterations = 0

        Do
            Val1 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, Pasme, Tasme, Dasme, 0)
            ' The test divides by the target, so PropInASMEUnits must be nonzero.
            If Abs((Val1 - PropInASMEUnits) / PropInASMEUnits) < 0.000001 Then
                Exit Do
            End If
            NumIterations = NumIterations + 1

            ' The slope comes from a forward step of 0.5% in density; Dasme = 500 gives a step of
            ' 2.5.
            RhoTemp1 = Dasme * 1.005

            Val2 = GetASME97PropertyResults(UserPropType, stateSaturation, Region, Pasme, Tasme, RhoTemp1, 0)

            PropSlope = (Val1 - Val2) / (Dasme - RhoTemp1)

            ' A flat slope gives no Newton step, so the density is moved up by 1% instead.
            If Not PropSlope = 0.0 Then
                Dasme = Dasme + (PropInASMEUnits - Val1) / PropSlope
            Else
                Dasme = Dasme * 1.01
            End If
        Loop While NumIterations <= TStar5

        ' The loop allows up to TStar5 + 1 = 1001 updates, and 9520 is set only when that cap is
        ' passed. ErrorFlag and ErrorNumber are never cleared here.
        If NumIterations > TStar5 Then
            ErrorFlag = True
            ErrorNumber = 9520
        End If

    End Sub
End Module
