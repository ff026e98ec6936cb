Imports System.Math
Partial Module CPWCOMP
    '----------------------------------------------------------------------
    '       READS UPDATED COMPONENT VAPOR PRESSURE PARAMETERS
    '----------------------------------------------------------------------
    '       GENERAL VARIABLE DEFINITIONS FOR FLUID AND STATE
    '----------------------------------------------------------------------
    '       ICAT = COMPONENT PROPERTY INDICATOR
    '       TR = REDUCED TEMPERATURE
    '       PR = REDUCED PRESSURE
    '       T = TEMPERATURE (RANKINE)
    '       P = PRESSURE (PSIA)
    '       TSAT = SATURATION TEMPERATURE AT PRESSURE P
    '       PSAT = VAPOR PRESSURE AT TEMPERATURE T
    '----------------------------------------------------------------------
    '       GENERAL VARIABLE DEFINITIONS FOR PHYSICAL PROPERTIES
    '----------------------------------------------------------------------
    '       CP0  = ZERO PRESSURE HEAT CAPACITY (BTU/LB R)
    '       CV0  = CP0 - R
    '       H0   = H0S MINUS H0ZERO (BTU/LB)
    '       S0   = S0S MINUS S0ZERO (BTU/LB R)
    '       U0   = H0 - R*T (BTU/LB)
    '       GA   = HEAT CAPACITY RATIO
    '----------------------------------------------------------------------

    Public Sub PROPREAD(Optional CalcParamsOnly As Boolean = False)

        '--------------------------------------------------------------------------
        '       READS UPDATED COMPONENT VAPOR PRESSURE PARAMETERS
        '--------------------------------------------------------------------------

        If ITRAP = 1 Then
            ' Errors are trapped only when ITRAP = 1; otherwise they go to the caller.
            On Error GoTo L5
        End If

        Dim PropFileContent As List(Of Object)
        Dim i, j, k, l, m, n, y, o, q, s, u As Integer

        If Not CalcParamsOnly Then
            PropFileContent = ChempakFileData("CP0.DTR")

            ' Each component holds 6 values in CP0.DTR, and IR is 1-based. Example: IR = 3 gives
            ' I1 = 12 and reads entries 13 to 17, leaving the sixth unread.
            I1 = 6 * (IR - 1)
            JCT = PropFileContent(I1 + 1)
            JPL = PropFileContent(I1 + 2)
            JPL2 = PropFileContent(I1 + 3)
            JLST = PropFileContent(I1 + 4)
            JST = PropFileContent(I1 + 5)
            ICAT = JCT
            '
            PropFileContent = ChempakFileData("CP1.DTR")
            ' 13 values per component; entries 9, 11, 12 and 13 of the record are not read here.
            I1 = 13 * (IR - 1)
            MW = PropFileContent(I1 + 1)
            TLO = PropFileContent(I1 + 2)
            THI = PropFileContent(I1 + 3)
            TF = PropFileContent(I1 + 4)
            TB = PropFileContent(I1 + 5)
            TC = PropFileContent(I1 + 6)
            PC = PropFileContent(I1 + 7)
            VC = PropFileContent(I1 + 8)
            DPM = PropFileContent(I1 + 10)
            ' Dipole moments below 0.01 are treated as zero.
            If DPM < 0.01 Then
                DPM = 0.0#
            End If
            '
            '
            PropFileContent = ChempakFileData("CP2.DTR")
            ' Each table holds 11 values per component, read into indices 1 to 11, so these arrays
            ' need an upper bound of at least 11.
            I1 = 11 * (IR - 1)
            For i = 1 To 11
                LRHS(i) = PropFileContent(I1 + i)
            Next i
            'CP3
            PropFileContent = ChempakFileData("CP3.DTR")
            I1 = 11 * (IR - 1)
            For j = 1 To 11
                LCPS(j) = PropFileContent(I1 + j)
            Next j
            'CP5
            PropFileContent = ChempakFileData("CP5.DTR")
            I1 = 11 * (IR - 1)
            For k = 1 To 11
                LMUS(k) = PropFileContent(I1 + k)
            Next k
            'CP4
            PropFileContent = ChempakFileData("CP4.DTR")
            I1 = 11 * (IR - 1)
            For l = 1 To 11
                LKS(l) = PropFileContent(I1 + l)
            Next l

            'CP6
            PropFileContent = ChempakFileData("CP6.DTR")
            I1 = 11 * (IR - 1)
            For m = 1 To 11
                SGS(m) = PropFileContent(I1 + m)
            Next m
            ' The eleventh SGS entry is forced to zero whatever the file holds.
            SGS(11) = 0.0#
            'CP7
            PropFileContent = ChempakFileData("CP7.DTR")
            I1 = 11 * (IR - 1)
            For n = 1 To 11
                PVPS(n) = PropFileContent(I1 + n)
            Next n
            ' CP30
            PropFileContent = ChempakFileData("CP30.DTR")
            I1 = 11 * (IR - 1)
            For y = 1 To 11
                VMUS(y) = PropFileContent(I1 + y)
            Next y

            ' CP31
            PropFileContent = ChempakFileData("CP31.DTR")
            I1 = 11 * (IR - 1)
            For o = 1 To 11
                VKS(o) = PropFileContent(I1 + o)
            Next o
            '         CP8A
            PropFileContent = ChempakFileData("CP8A.DTR")
            I1 = 11 * (IR - 1)
            For q = 1 To 11
                CP0S(q) = PropFileContent(I1 + q)
            Next q
            '         CP8B
            PropFileContent = ChempakFileData("CP8B.DTR")
            I1 = 11 * (IR - 1)
            For s = 1 To 11
                H0S(s) = PropFileContent(I1 + s)
            Next s
            '         CP8C
            PropFileContent = ChempakFileData("CP8C.DTR")
            I1 = 11 * (IR - 1)
            For u = 1 To 11
                S0S(u) = PropFileContent(I1 + u)
            Next u
            '         CP8D
            PropFileContent = ChempakFileData("CP8D.DTR")
            ' 10 values per component; entry 8 is not read.
            I1 = 10 * (IR - 1)
            TZERO = PropFileContent(I1 + 1)
            H0ZERO = PropFileContent(I1 + 2)
            S0ZERO = PropFileContent(I1 + 3)
            U0ZERO = PropFileContent(I1 + 4)
            DHZERO = PropFileContent(I1 + 5)
            DSZERO = PropFileContent(I1 + 6)
            DUZERO = PropFileContent(I1 + 7)
            DELH = PropFileContent(I1 + 9)
            DELG = PropFileContent(I1 + 10)
        End If

        '----------------------------------------------------------------------
        '       DETERMINES SATURATED VAPOR AND SATURATED LIQUID
        '       SPECIFIC VOLUMES AND OTHER CONSTANTS
        '----------------------------------------------------------------------
        R0 = 8314.39
        ' R is per unit mass. An MW of zero makes R infinite instead of raising an error, since
        ' this is Single division.
        R = R0 / MW
        ' DTREF is one tenth of the TLO to THI span. Example: TLO = 100 and THI = 600 give 50.
        DTREF = (THI - TLO) / 10.0F
        '-----------------------------------------------
        '       VAPOR PRESSURE AT TR = 0.7
        '       ACENTRIC FACTOR CALCULATION
        '-----------------------------------------------
        T = (0.7 * TC)
        PSATCALC()
        ' Acentric factor = -log10(PSat/PC) - 1 at TR = 0.7, with 0.434294 turning the natural log
        ' into base 10. Example: PSat/PC = 0.1 gives OM = 0.
        OM = (-0.434294 * Log(PSat / PC)) - 1.0#
        '---------------------------------------------------------------------
        '       SATURATED LIQUID AND VAPOR SPECIFIC VOLUMES BY
        '       THE LEE-KESLER EQUATION
        '---------------------------------------------------------------------
        T = (0.8 * TC)
        TLIQTAB()
        LRHCALC()
        LV = 1 / LRH
        ' VR applies the same PC*MW/(R0*TC) grouping to the liquid volume at TR = 0.8 that ZC
        ' applies to VC.
        VR = PC * LV * MW / (R0 * TC)
        A = 6.68 - 4.15 * OM + 2.8 * OM * OM - 50.0F * VR
        B = 5.973 - 2.464 * OM - 45.05 * VR
        ' For |OM| above 0.344 the A correlation is used, otherwise B. The switch is sharp, so
        ' YFACT can jump at that value.
        If Abs(OM) > 0.344 Then
            YFACT = A
        Else
            YFACT = B
        End If
        'BOYCE P.271
        '
        '---------------------------------------------------------------------
        '         RE-CALCULATION OF LEE-KESLER TABLE LEVEL VARIABLES
        '         ACCORDING TO JPL2=0 OR 1
        '             JPL2=0  R(TRADE SECRET)
        '             JPL2=1  B (BENEDICT-WEBB-RUBIN) ONLY
        '---------------------------------------------------------------------
        Select Case JPL2
            ' In both branches ES1 + ES2 + ES3 = 1, so the weights always sum to one. OMR must be
            ' nonzero.
            Case 0
                ES2 = OM / OMR
                ES1 = 1.0F - ES2
                ES3 = 0.0#
            Case Else
                ES3 = YFACT
                ES2 = OM / OMR - YFACT * OMW / OMR
                ES1 = 1.0F - ES2 - ES3
        End Select
        ' With CalcParamsOnly the file reads above were skipped and the constants already loaded
        ' are reused. The critical copies, temperature limits and mixture read below are skipped
        ' too.
        If (CalcParamsOnly = True) Then Exit Sub
        ZC = PC * VC * MW / (R0 * TC)
        TCVMU = TC 'from VMU common block
        PCVMU = PC
        VCVMU = VC
        ZCVMU = ZC
        'to VAP and VKS common blocks
        TCVK = TC
        PCVK = PC
        VCVK = VC
        ZCVK = ZC

        '---------------------------------------------------------------------
        '         TEMPERATURE VARIABLE LIMITS
        '---------------------------------------------------------------------
        If (ICAT < 14 Or ICAT = 17) Then
            PTLIM1()
        End If
        '
        If (ICAT = 14 Or ICAT = 15) Then
            PTLIM2()
        End If
        '
        If (ICAT = 16) Then

            PTLIM3()
        End If
        '
        '----------------------------------------------------------------------
        '         JMIXINDIC IS ZERO FOR SINGLE FLUID, ICAT=16 FOR MIXTURE
        '----------------------------------------------------------------------
        '
        If (ICAT = 16 And JMIXINDIC = 0) Then

            PROPMIXREAD()
            Exit Sub

        End If
        Exit Sub
' Reached only when ITRAP = 1. The shared x picks the recovery: 3 leaves, 4 retries the failing
' statement, and 5 continues after it.
L5:
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
    End Sub

    Public Sub CONTROL_CP()
        '----------------------------------------------------------------------
        '       INITIALIZATION ROUTINE
        '----------------------------------------------------------------------

        If ITRAP = 1 Then
            On Error GoTo L0
        End If

        ' First we update the parameters based on the MIXTURE

        If (ICAT = 14 Or ICAT = 15) Then
            ' ICAT here is the value left by the previous load or set by the caller, because
            ' PROPREAD only refreshes it afterwards. Categories 14 and 15 go through PROPREAD2
            ' instead.
            PROPREAD2()
        Else
            PROPREAD(False)
        End If

        IPROP = 1
        Dim i, j As Integer
        ' Index 0 of each array is left untouched. IXV1 needs bounds of at least (2, 21) and IXV2
        ' at least 21.
        For i = 1 To 21
            For j = 1 To 2
                IXV1(j, i) = 0
            Next j
            IXV2(i) = 0.0#
        Next i
        Exit Sub
L0:
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
    End Sub

    '---------------------------------------------------------------------- 
    '       THIS SUBROUTINE REMOVES THE NEED TO WRITE FORMAT STATEMENTS
    '---------------------------------------------------------------------- 
    Public Sub FORMATS()

        '----------------------------------------------------------------------
        '       ARRAY SIZE LIMIT = 7 (PRESENTLY SET)
        '----------------------------------------------------------------------
        If (ITRAP = 1) Then
            On Error GoTo L6
        Else
            On Error Resume Next
        End If
        '----------------------------------------------------------------------
        '       DM IS BASED ON AN ARRAY
        '----------------------------------------------------------------------
        DM = Abs(DM)
        ' Zero is caught first because Log(0) would give negative infinity. It gets the same
        ' format as DN 1 to 3.
        If DM = 0.0# Then
            JFM = 2
            Exit Sub
        End If
        ' DN is the decade of DM shifted by three, with 0.4342946 = log10(e). Example: DM = 0.05
        ' gives 1.70, so DN = 1 and JFM = 2; DM = 12345 gives 7.09, so DN = 7 and JFM = 6.
        DN = Int(0.4342946 * Log(DM) + 3.0#)
        ' A negative DN (DM below 0.001) or one above 8 (DM from 1000000 up) is reset to 0. Those
        ' values, and DM from 0.001 to 0.01, all end with JFM = 1.
        If (DN < 0.0# Or DN > 8.0#) Then
            DN = 0.0#
        End If

        Select Case DN
            Case 0.0#
                JFM = 1
                Exit Sub
            Case 1.0#, 2.0#, 3.0#

                JFM = 2
                Exit Sub
            Case 4.0#
                JFM = 3
                Exit Sub
            Case 5.0#
                JFM = 4
                Exit Sub
            Case 6.0#
                JFM = 5
                Exit Sub
            Case 7.0#
                JFM = 6
                Exit Sub
            Case 8.0#
                JFM = 7
                Exit Sub
        End Select

        '--------------------------------------------------------------------------
L6:
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
    End Sub

    '--------------------------------------------------------------------------
    '       CALCULATES BASIC PHYSICAL ATTRIBUTES OF COMPONENTS
    '--------------------------------------------------------------------------
    Friend Sub CP0CALC()
        '----------------------------------------------------------------------
        '       GENERATION OF VAPOR PHASE INDEPENDENT REAL GAS PROPERTIES
        '       VARIABLES:   CP0,CV0,H0,U0,S0,GA
        '----------------------------------------------------------------------
        If ITRAP = 1 Then
            On Error GoTo L0
        End If
        TVAPTAB()
        ' The same four indices and weights from TVAPTAB interpolate CP0, H0 and S0, so TVAPTAB
        ' must run first for the current T.
        CP0 = CP0S(IGG1) * GG1 + CP0S(IGG2) * GG2 + CP0S(IGG3) * GG3 + CP0S(IGG4) * GG4
        H0 = H0S(IGG1) * GG1 + H0S(IGG2) * GG2 + H0S(IGG3) * GG3 + H0S(IGG4) * GG4
        S0 = S0S(IGG1) * GG1 + S0S(IGG2) * GG2 + S0S(IGG3) * GG3 + S0S(IGG4) * GG4
        CV0 = CP0 - R
        '----------------------------------------------------------------------
        '       H0, S0 FOR BOTH WILSON [(ES3=0] & BWR [(ES3#0]  MODELS
        '----------------------------------------------------------------------
        H0 = H0 - H0ZERO
        S0 = S0 - S0ZERO

        U0 = H0 - R * T
        ' Since CV0 = CP0 - R, GA exceeds 1 whenever CP0 > R > 0. CP0 equal to R gives an infinite
        ' GA.
        GA = CP0 / CV0
        Exit Sub
L0:
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
    End Sub

    Friend Sub Var1Calc(ByVal Pressure As Single, ByVal Temperature As Single, Optional ByVal SpecialProperties As Integer = 0)
        '----------------------------------------------------------------------
        '       CALCULATES  ALL THE STATE & PHYSICAL VARIABLES BASED ON P & T
        '----------------------------------------------------------------------
        '       INPUTS:   P (PRESSURE) AND T (TEMPERATURE)
        '       TR AND PR ARE REDUCED VARIABLES AND ARE OF NO CONSTRAINED
        '       VALUE IN SPECIFIC FORM
        '----------------------------------------------------------------------
        '       WHEN JSAT=1 PRESSURE AND TEMPERATURE INPUTS ARE INDEPENDANT
        '       WHEN JSAT=2, 1 OF THEM MUST CORRESPOND TO THE SATURATION LINE
        '       A NULL INPUT TELLS THE PROGRAM TO FIND THE MISSING VARIABLE
        '----------------------------------------------------------------------
        '       CONVERSION FACTORS
        '       PSIA TO N/M**2  =   6894.76
        '       LB/GAL TO KG/M**3   =   119.83
        '       CP TO N SEC/M**2    =   0.001
        '       FROM RANKINE TO KELVIN = 0.5556
        '       FROM FAHRENHEIT TO CELSIUS = -17.7783
        '       FROM FAHRENHEIT TO KELVIN = 255.372222 ???
        '----------------------------------------------------------------------
        'UPGRADED TABLE FUNCTION REFERENCE SYSTEM (VIDTS) 480 TO 743F
        '

        T = Temperature / 1.8
        P = Pressure / 0.0001450377
        If SpecialProperties = -1 Then
            JSAT = 2
            JSAT2 = 2
            PR = P / PC
            TR = T / TC
            ' A positive pressure takes priority and sets T from TSat; otherwise a positive
            ' temperature sets P from PSat. If neither is positive, both stay as converted.
            If (Pressure > 0.0#) Then
                TSATCALC()
                T = TSat
            ElseIf (Temperature > 0.0#) Then
                PSATCALC()
                P = PSat
            End If
        Else
            JSAT = 1
            JSAT2 = 1
        End If
        S2NULLPROPS()

        ' TR and PR are recomputed because T or P may have been replaced by saturation values.
        TR = T / TC
        PR = P / PC
        ' At or above TC the liquid table and PSat are not refreshed, so PSat keeps its earlier
        ' value.
        If (T < TC) Then
            TLIQTAB()
            PSATCALC()
        End If
        '
        'SET UP CALL TO PROPERTY CALCULATION PROCEDURES
        '
        CP0CALC()
        PHASEFORM()
        ' JSAT2 is 2 only when SpecialProperties = -1.
        If JSAT2 = 2 Then
            S2CALCSAT()
        Else
            S2CALCNONSAT()
        End If
        Exit Sub
        '
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
    End Sub

    '----------------------------------------------------------------------
    '       CALCULATES ALL THE SATURATION LINE VARIABLES BASED ON T
    '----------------------------------------------------------------------
    '       INPUTS:  T (TEMPERATURE) AND QUALITY (=-1)
    '       TR, PR AND QUALITY ARE REDUCED VARIABLES AND ARE OF NO
    '       CONSTRAINED VALUE IN SPECIFIC FORM
    '----------------------------------------------------------------------

    Friend Sub Var2Calc(ByVal Temperature As Single)

        T = Temperature / 1.8
        ' Quality = -1 marks a saturation-line calculation.
        Quality = -1.0#
        TLIQTAB()
        Var2CalcVFORM()
        Var2CalcBEFORM()
        Var2CalcCPFORM()
        Var2CalcHFORM()
        Var2CalcSFORM()
        Var2CalcMUFORM()
        Var2CalcKFORM()
        Var2CalcPRLFORM()
        Var2CalcTLOFORM()
        Var2CalcTHIFORM()
        ' Set only after all ten FORM routines have returned.
        ICALCVAR2 = 1

        Exit Sub
        '
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
    End Sub

    '---------------------------------------------------------------------
    '       CHECKS IF THIS IS A CRITICAL POINT
    '---------------------------------------------------------------------
    Public Sub CRITCHECK()
        '----------------------------------------------------------------------
        '       IVCRIT IS 1 AT THE CRITICAL POINT
        '       ILCRIT IS 1 WHEN APPROACHING CRITICAL LIQUID CP REGION
        '----------------------------------------------------------------------
        If ITRAP = 1 Then
            On Error GoTo L0
        End If
        ' Both flags are cleared on every call, so a flag from an earlier state never carries
        ' over.
        IVCRIT = 0
        ILCRIT = 0
        TDEL = Abs(TR - 1.0F)
        PDEL = Abs(PR - 1.0F)
        '---------------------------------------------------------------------
        If (JSAT = 2 And TDEL < 0.01) Then IVCRIT = 1
        If (JSAT = 1 And TDEL < 0.01 And PDEL < 0.01) Then IVCRIT = 1
        '
        If (TDEL < 0.01) Then ILCRIT = 1
        Exit Sub


L0:
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
    End Sub
End Module
