Partial Module CPWCOMP

    'ENTRY TO MIXTURE PERCENT CALCULATION SUBROUTINE
    Public Sub MixPerTotalize() 'CPWCOMP
        'This subroutine totalizes the percent variable
        'depending on what percentage type has been selected.

        'Totalizes mass percent, mole percent, and percent by volume
        'based upon the current percentage type
        'Must be embedded in an ERROR prone 'IF BLOCK' such that errors
        'in SortMolToMass and SortMassToMol are trapped.  For some
        'reason these errors are allowed to pass up when no error trapping
        'is in effect in the higher up calling subroutine, which I
        'think is a bug in WIN 95 VB 4.0 for 32-BIT

        If ITRAP = 1 Then On Error GoTo ErrTrapExitPath
        ' JMAX bounds every loop below. With no components the loops do nothing and the totals
        ' stay zero.
        JMAX = NumComponentsInMixture

        ' IWT picks which row of PER holds the entered values: row 1 is mass and row 2 is mole.
        ' The other row is derived from it. Any other IWT leaves PER and PERTOT untouched.
        Select Case IWT
            Case 1
                'MASS PERCENT (IWT = 1)
                'TOTALIZE MASS PERCENT
                PERTOT(1) = 0
                Dim JPRU2 As Short
                For JPRU2 = 1 To JMAX
                    ' Example: mass entries 30 and 70 total 100.
                    PERTOT(1) = PERTOT(1) + PER(1, JPRU2)
                Next JPRU2
                'ERROR IF MASS PERCENT TOTALIZES TO ZERO
                If PERTOT(1) = 0 Then Exit Sub

                'NORMALIZE MASS PERCENT ENTRIES
                Dim JPRU1 As Short
                For JPRU1 = 1 To JMAX
                    ' Dividing by the total turns entries into fractions summing to 1, so 30 and
                    ' 70 become 0.3 and 0.7. Percent and fraction inputs give the same result.
                    PER(1, JPRU1) = PER(1, JPRU1) / PERTOT(1)
                Next JPRU1
                ' Set exactly to 1 instead of being summed again, so rounding in the loop does not
                ' show in the total.
                PERTOT(1) = 1

                'CALCULATE MOLE FRACTION ENTRIES
                Dim JPRU3 As Short
                For JPRU3 = 1 To JMAX
                    ' Mass fraction over molecular weight gives relative moles. With MWMIX 30 and
                    ' 70, the fractions 0.3 and 0.7 both give 0.01, so the mole fractions come out
                    ' 0.5 each. A component with zero MWMIX is skipped and its PER(2, j) is left
                    ' as it was.
                    If MWMIX(JPRU3) <> 0 Then PER(2, JPRU3) = PER(1, JPRU3) / MWMIX(JPRU3)
                Next JPRU3

                'NORMALIZE MOLE PERCENT ENTRIES
                PERTOT(2) = 0
                Dim JPRU4 As Short
                For JPRU4 = 1 To JMAX
                    PERTOT(2) = PERTOT(2) + PER(2, JPRU4)
                Next JPRU4
                Dim JPRU5 As Short
                For JPRU5 = 1 To JMAX
                    PER(2, JPRU5) = PER(2, JPRU5) / PERTOT(2)
                Next JPRU5
                PERTOT(2) = 1


            Case 2
                'MOLE PERCENT (IWT = 2)
                'TOTALIZE MOLE PERCENT
                PERTOT(2) = 0
                Dim JPRU6 As Short
                For JPRU6 = 1 To JMAX
                    PERTOT(2) = PERTOT(2) + PER(2, JPRU6)
                Next JPRU6
                'ERROR IF MOLE PERCENT TOTALIZES TO ZERO
                If PERTOT(2) = 0 Then Exit Sub

                'NORMALIZE MOLE PERCENT ENTRIES
                Dim JPRU7 As Short
                For JPRU7 = 1 To JMAX
                    PER(2, JPRU7) = PER(2, JPRU7) / PERTOT(2)
                Next JPRU7
                PERTOT(2) = 1

                'CALCULATE MASS PERCENT ENTRIES
                Dim JPRU8 As Short
                For JPRU8 = 1 To JMAX
                    ' Mole fraction times molecular weight gives relative mass. Using 0.5 at 30
                    ' and 0.5 at 70 gives 15 and 35, which normalize back to 0.3 and 0.7.
                    PER(1, JPRU8) = PER(2, JPRU8) * MWMIX(JPRU8)
                Next JPRU8

                'NORMALIZE MASS PERCENT ENTRIES
                PERTOT(1) = 0
                Dim JPRU9 As Short
                For JPRU9 = 1 To JMAX
                    PERTOT(1) = PERTOT(1) + PER(1, JPRU9)
                Next JPRU9
                Dim JPRU10 As Short
                For JPRU10 = 1 To JMAX
                    PER(1, JPRU10) = PER(1, JPRU10) / PERTOT(1)
                Next JPRU10
                PERTOT(1) = 1

        End Select

        Exit Sub


' Reached only when ITRAP = 1 armed the handler. For x = 3 the sub returns with PER possibly half
' updated. For 4 or 5 it resumes after the failing statement, and other values end the sub.
ErrTrapExitPath:
        'IF MOLTOMASS OR MASSTOMOL ERROR, JUST EXTERNALLY TRAP ERROR
        'AND PASS UP ERROR
        Select Case x
            Case 3
                Exit Sub
            Case 4
                Resume Next
            Case 5
                Resume Next
        End Select

    End Sub

    Friend Function AFTLimitsOk(ByVal IsLDB As Boolean, ByVal Saturation As Boolean, ByRef ErrorMessage As String) As Boolean

        ' In EXE mode a runtime error is skipped and the result still comes from whatever message
        ' was built.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        ErrorMessage = ""
        ' For the liquid database only temperature is checked, with TC as the ceiling. Pressure is
        ' not checked there.
        If IsLDB Then
            If T <= TMIN Then
                ' The limit is multiplied by 1.8 for degrees Rankine, so T and the temperature
                ' limits are held in kelvin.
                ErrorMessage = "Temperature is below minimum of " & CStr(TMIN * K_TO_R) & " Deg. R."
            ElseIf T > TC Then
                ErrorMessage = "Temperature is above maximum of " & CStr(TC * K_TO_R) & " Deg. R."
            End If
        Else
            If T <= TMIN Then
                ErrorMessage = "Temperature is below minimum of " & CStr(TMIN * K_TO_R) & " Deg. R."
            ElseIf T > TVMAX Then
                ErrorMessage = "Temperature is above maximum of " & CStr(TVMAX * K_TO_R) & " Deg. R."
            ElseIf T > TC And Saturation Then
                ErrorMessage = "Temperature is above critical temperature of " & CStr(TC * K_TO_R) & " Deg. R."
            End If

            ' Pressure text is appended to any temperature text, so one message can report both.
            ' The leading space separates them.
            If P <= PMIN Then
                ' PA_TO_PSI: P and the pressure limits are held in Pa.
                ErrorMessage = ErrorMessage & " Pressure is below minimum of " & CStr(PMIN * PA_TO_PSI) & " psia."
            ElseIf P > PMAX Then
                ErrorMessage = ErrorMessage & " Pressure is above maximum of " & CStr(PMAX * PA_TO_PSI) & " psia."
            ElseIf P > PC And Saturation Then
                ErrorMessage = ErrorMessage & " Pressure is above critical pressure of " & CStr(PC * PA_TO_PSI) & " psia."
            End If
        End If

        ' An empty message is the only success signal; every failing branch writes non-empty text.
        If Len(ErrorMessage) > 0 Then
            AFTLimitsOk = False
        Else
            AFTLimitsOk = True
        End If
    End Function

    ''' <summary>
    ''' The gamma coefficient comes from a finite difference of density between two pressures at
    ''' fixed temperature. Bulk modulus = gamma x pressure, and sonic velocity = sqrt(bulk modulus /
    ''' density).
    ''' </summary>
    Friend Sub AFTCalcSpecialProps(Optional ByVal Phase As Integer = 0, Optional ByVal IsLDB As Boolean = False)
        'Calcs:  Gamma Coeff, Sonic Vel, Bulk Modulus
        'ZD - 2510, the following properties are stored in the Flags array for speed
        If IsLDB Or Phase = 2 Then
            GammaCoefficient = Common.GetSpecialOutputFlags(3, False)
            SonicVelocity = Common.GetSpecialOutputFlags(3, False)
            BulkModulus = Common.GetSpecialOutputFlags(3, False)
            Exit Sub
        End If

        ' Captures P before the Var1Calc probes below. Press from the results is compared with psi
        ' bounds.
        Dim Pressure As Single = P
        Dim Press As Single
        Dim Temp1, Temp2 As Single
        Dim Temperature As Single
        Dim rh As Single
        Dim rhSI As Single
        Dim p1 As Single
        Dim p2 As Single
        Dim Iter As Short
        Dim Phse As Integer
        Dim z1 As Single
        Dim z2 As Single
        Dim rhoLim As Single
        Dim ForceExit As Boolean
        Dim p_tol As Single
        Dim p_dummy As Single
        Dim rh1 As Single
        Dim rh2 As Single
        Dim d1 As Single
        Dim d2,
            deltad As Single
        Dim DeltaP As Single
        Dim rh_tol As Single

        Press = AFTGetPropertyResults(1, Phase, IsLDB)
        Temperature = AFTGetPropertyResults(2, Phase, IsLDB)
        rh = AFTGetPropertyResults(4, Phase, IsLDB)
        ' Converts lb/ft3 to kg/m3. For example, 62.43 lb/ft3 gives about 1000 kg/m3.
        rhSI = CSng(rh / 0.06242796548856326)
        ' Result 23 splits the pressure range in two. Below it the step starts at 0.01 psi and
        ' targets a 1% density change; above it the step starts at 1 psi and targets 0.2%.
        rhoLim = AFTGetPropertyResults(23, Phase, False)
        If Press < rhoLim Then
            p1 = PMIN * PA_TO_PSI
            p2 = rhoLim
            DeltaP = 0.01
            rh_tol = 0.01
        Else
            p1 = rhoLim
            p2 = PMAX * PA_TO_PSI
            DeltaP = 1
            rh_tol = 0.002
        End If
        ForceExit = False
        p_tol = 0.01 'in psi units
        ' p_dummy is the bracket width. Once the step exceeds it, both probes are pinned just
        ' inside the bracket ends and the loop stops after that pass.
        p_dummy = p2 - p1
        ' At most 11 passes. The step doubles each pass, so it can reach 0.01 x 2^10 = 10.24 psi
        ' in the low range or 1024 psi in the high range.
        For Iter = 0 To 10
            Temp1 = Press + DeltaP
            Temp2 = Press - DeltaP
            If DeltaP > p_dummy Then
                Temp2 = p1 + p_tol
                Temp1 = p2 - p_tol
                ForceExit = True
            End If
            ' Shifting keeps the pair 2 x DeltaP apart while moving the low probe up off the
            ' bracket edge.
            If Temp2 < p1 Then
                Temp2 = p1 + p_tol
                Temp1 = Temp2 + 2.0! * DeltaP
            End If
            If Temp1 > p2 Then
                Temp1 = p2 - p_tol
                Temp2 = Temp1 - 2.0! * DeltaP
            End If

            ' Each probe resets quality and recomputes at the same Temperature. The phase is read
            ' back from result 11, so the density belongs to the phase the probe actually landed
            ' in.
            Call AFTSetQuality(-1)
            Call Var1Calc(Temp1, Temperature, 0)
            Phse = CInt(AFTGetPropertyResults(11, 0, False))
            rh1 = AFTGetPropertyResults(4, Phse, IsLDB)

            Call AFTSetQuality(-1)
            Call Var1Calc(Temp2, Temperature, 0)
            Phse = CInt(AFTGetPropertyResults(11, 0, False))
            rh2 = AFTGetPropertyResults(4, Phse, IsLDB)
            ' Relative change is scaled by the higher-pressure density. For example, 1000 and 990
            ' give 0.01, which meets the low-range tolerance.
            deltad = (rh1 - rh2) / rh1
            ' A small density change would leave the difference quotient dominated by Single
            ' rounding, so the step grows until the change reaches rh_tol.
            If deltad >= rh_tol Or ForceExit Then Exit For
            DeltaP = 2.0! * DeltaP
        Next Iter
        z1 = Temp1
        z2 = Temp2
        d1 = rh1
        d2 = rh2

        ' Recomputes the state at the original pressure, because the probes overwrote the results
        ' read as 14 and 15 next.
        Call Var1Calc(Press, Temperature, 0)
        ' Example before the 14/15 ratio: rh 1000, Press 100, a 2 psi span and a 0.02 density
        ' change give 10 x 100 = 1000.
        GammaCoefficient = rh / Press * (z1 - z2) / (d1 - d2) * _
                   AFTGetPropertyResults(14, Phase, IsLDB) / AFTGetPropertyResults(15, Phase, IsLDB)
        BulkModulus = GammaCoefficient * Pressure
        ' sqrt(Pa / (kg/m3)) is m/s. For example, a bulk modulus of 2.2e9 with 1000 kg/m3 gives
        ' about 1483 m/s.
        SonicVelocity = CSng(System.Math.Sqrt(BulkModulus / rhSI))
    End Sub

    Private Sub AFTDebug_WriteFileToText(ByVal fileName As String, ByVal recordLength As Integer, Optional ByVal valsInRow As Integer = 1)
        'zd-1793
        Dim fileNum As Integer = FreeFile()
        ' Reads from DataPath but writes the text file under the bare name, relative to the
        ' current directory.
        FileOpen(fileNum, DataPath & fileName, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite, recordLength)

        Dim rowList As New List(Of String)
        Dim fileData As New List(Of List(Of String))
        Dim value As Single
        While Not EOF(fileNum)
            Call FileGet(fileNum, value)
            rowList.Add(value.ToString())
            ' A trailing row shorter than valsInRow at end of file is never added, so it is not
            ' written.
            If rowList.Count() >= valsInRow Then
                fileData.Add(rowList)
                rowList = New List(Of String)
            End If
        End While

        FileClose(fileNum)

        Using dataWriter As New System.IO.StreamWriter(fileName & ".txt")
            For Each row As List(Of String) In fileData
                dataWriter.WriteLine(String.Join(",", row))
            Next
        End Using

    End Sub

    Public Sub AFTSyncMixtureProperty()
        'ZD 100019
        'Synchronizes the in memory mixture property values
        'by making them equal to the file values
        Dim jdb As Integer

        ' Eleven entries match the 11 nodes between TLO and THI used by Var2CalcMUFORM (I1 up to
        ' 10, I2 up to 11).
        For jdb = 1 To 11
            LCPS(jdb) = MXLCPF(jdb)
            LMUS(jdb) = MXLMUF(jdb)
            LRHS(jdb) = MXLRHF(jdb)
            LKS(jdb) = MXLKF(jdb)
            VKS(jdb) = MXVKF(jdb)
            VMUS(jdb) = MXVMUF(jdb)
            PVPS(jdb) = MXPVPF(jdb)
            CP0S(jdb) = MXCP0F(jdb)
            H0S(jdb) = MXH0F(jdb)
            S0S(jdb) = MXS0F(jdb)
        Next jdb
    End Sub

    Public Sub PTLIM1() 'CPWCOMP
        'Subroutine sets Pmax, Tmin, Tmax FOR
        'unary database and satd. mixtures
        'Other limits set up in their respective calculation subroutines

        'MAX VAPOR PHASE DENSITY = RHOC = PC/(Gc x Zc x R0 x TC)
        'XPRLIM = RHOC x RED  - arbitrarily redefine for most gases
        'Set Pmax to PC in saturation subroutines
        'Set TLmax in TVSAT and PSAT to TC for substances
        'then add routines to see if TL limit intersected at some
        'pressure and back off accordingly

        'set High Temperature Limit
        TVMAX = 1300
        ' TVMAX starts at 1300 and is raised to TC when TC is higher, so the vapor ceiling is
        ' never below critical.
        TLMAX = TC
        If TLMAX > TVMAX Then TVMAX = TLMAX

        'HIGH PRESSURE LIMIT : arbitrarily set as 20 * critPressure
        PMAX = 20 * PC


        'SET LOW TEMPERATURE no real limit except
        'solid phase forms low limit, extrapolate core mixtures
        TMIN = TLO
        ' TLIQTAB and PSATCALC work at the current T, so PMIN becomes the saturation pressure at
        ' the lowest temperature.
        T = TLO

        'First set TVsat table then calculate Psat over table
        'It's ok to set TVSATTAB here for BTU or METRIC mixture
        'Conversions will be made later if necessary since
        'BTU to metric mixture conversions go through database
        'conversions.
        If T < TC Then Call TLIQTAB()
        ' Runs even when TLO >= TC and TLIQTAB was skipped.
        Call PSATCALC()
        PMIN = PSat

        'Arbitrarily limit low PMIN to 100 (100 atm or so)
        If PMIN > 100 Then PMIN = 100
    End Sub


    Public Sub PTLIM2() 'CPWCOMP

        'MAX AND MIN TEMPERATURE PROPERTY VALUES ARE
        'SAME AS LEVEL 2 TEMPERATURE FOR LOW CORES
        TMAX = THI
        TMIN = TLO



    End Sub

    Public Sub PTLIM3() 'CPWCOMP
        'Subroutine sets Pmax, Tmin, Tmax FOR
        'unary database and satd. mixtures
        'Other limits set up in their respective calculation subroutines


        ' ****   'MAX VAPOR PHASE DENSITY = RHOC = PC/(Gc x Zc x R0 x TC)
        'XPRLIM = RHOC x RED  - arbitrarily redefine for most gases


        'Set Pmax to PC in saturation subroutines
        'Set TLmax in TVSAT and PSAT to TC for substances
        'then add routines to see if TL limit intersected at some
        'pressure and back off accordingly

        'set High Temperature Limit
        TVMAX = 1300
        ' Differs from PTLIM1 only in using THI instead of TC as the liquid ceiling.
        TLMAX = THI
        If TVMAX < TLMAX Then TVMAX = TLMAX

        'HIGH PRESSURE LIMIT : arbitrarily set as 20 * critPressure
        PMAX = 20 * PC


        'SET LOW TEMPERATURE no real limit except
        'solid phase forms low limit, extrapolate core mixtures
        TMIN = TLO
        T = TLO

        'First set TVsat table then calculate Psat over table
        'It's ok to set TVSATTAB here for BTU or METRIC mixture
        'Conversions will be made later if necessary since
        'BTU to metric mixture conversions go through database
        'conversions.
        If T < TC Then Call TLIQTAB()
        Call PSATCALC()    'SETS TMAX ALSO OVER TVSAT TABLE
        PMIN = PSat

        'Arbitrarily limit low PMIN to 100 (100 atm or so)
        If PMIN > 100 Then PMIN = 100
    End Sub



    Public Sub PROPMIXREAD()
        Dim data = GlobalMod.ChempakFileData("CP21.DTR")
        ' Records are 20 values wide; offsets 5 to 12 are read. For example, IR - IC16 = 3 gives
        ' I1 = 40, reading data(45) to data(52).
        I1 = CShort((IR - IC16 - 1) * 20)

        TCVMU = data(I1 + 5)
        PCVMU = data(I1 + 6)
        VCVMU = data(I1 + 7)
        ZCVMU = data(I1 + 8)

        TCVK = data(I1 + 9)
        PCVK = data(I1 + 10)
        VCVK = data(I1 + 11)
        ZCVK = data(I1 + 12)
    End Sub

    Public Sub TVAPTAB()
        'Sets up TVAP table for TVPSAT calculation
        'THE LOWEST TEMPERATURE
        TA = 50
        'INTERVAL SIZE DELTA TAB
        DTAB = (1300.0! - TA) / 10.0!
        'G(I) TABLE LIMIT
        DUM = 1.0! + (T - TA) / DTAB
        ' Int floors, so DUM 3.4 gives node 3 with DEL 0.4. With TA 50 and DTAB 125, T = 300 gives
        ' DUM exactly 3.
        IGG2 = CShort(Int(DUM))
        'DEL IS FRACTION OF INTERVAL
        DEL = DUM - IGG2
        'LIMIT IGG TO INTERVALS 2-9
        '*** FIRST TWO AND LAST TWO
        '*** TABLE VALUES USED
        If IGG2 > 9 Then IGG2 = 9
        If IGG2 < 2 Then IGG2 = 2
        ' DEL is recomputed after clamping, so near the table ends it leaves 0 to 1 and the curve
        ' extrapolates. T = 50 gives IGG2 2 and DEL -1.
        DEL = DUM - IGG2
        'CALCULATE B SPLINE MULTIPLIERS, B(I)
        IGG1 = CShort(IGG2 - 1)
        IGG3 = CShort(IGG2 + 1)
        IGG4 = CShort(IGG3 + 1)
        DEL2 = DEL * DEL
        DEL3 = DEL2 * DEL
        ' These are four-point cubic weights for nodes at DEL -1, 0, 1, 2. They sum to 1 for any
        ' DEL and reduce to node IGG2 alone at DEL 0 and to IGG3 alone at DEL 1.
        GG1 = (-2.0! * DEL + 3.0! * DEL2 - DEL3) / 6.0!
        GG2 = (6.0! - 3.0! * DEL - 6.0! * DEL2 + 3.0! * DEL3) / 6.0!
        GG3 = (6.0! * DEL + 3.0! * DEL2 - 3.0! * DEL3) / 6.0!
        GG4 = (DEL3 - DEL) / 6.0!
        ' The DGG weights are the derivatives of the GG weights divided by DTAB, giving slope per
        ' degree.
        DGG1 = (-2.0! + 6.0! * DEL - 3.0! * DEL2) / (6.0! * DTAB)
        DGG2 = (-3.0! - 12.0! * DEL + 9.0! * DEL2) / (6.0! * DTAB)
        DGG3 = (6.0! + 6.0! * DEL - 9.0! * DEL2) / (6.0! * DTAB)
        DGG4 = (3.0! * DEL2 - 1.0!) / (6.0! * DTAB)
    End Sub

    Public Sub S2NULLPROPS()
        'Nullify properties for one phase FORTRAN substances
        'variables are vapor pressure, vapor velocity of sound,
        'vapor heat of vaporization.  sublimation, liquid thermal cond.
        'surface tension

        For IProp As Integer = 7 To 21
            ' Code 0 hides an entry, while code 2 is set elsewhere where a value is withheld.
            For JPhase As Integer = 1 To 2
                IXV1(JPhase, IProp) = 0 'not displayed
            Next JPhase
        Next IProp
    End Sub

    Public Sub PHASEFORM()
        'FORMS PHASE INDICATOR
        'LIQUID = 1, VAPOR = 2
        'IF T > TC VAP
        IXV1(1, 8) = 0
        ' Above TC the phase is vapor without calling PSATCALC, so PSat keeps its earlier value.
        If T > TC Then
            JPH = 2
            IXV1(1, 8) = 1
            Exit Sub
        End If
        'CALCULATE SATURATION PRESSURE PSAT
        TSat = T
        Call PSATCALC()
        'IF P > PSAT LIQ; IF P <= PSAT VAP
        If P > PSat Then
            JPH = 1
        Else
            JPH = 2
        End If
        IXV1(1, 8) = 1 'set phase displayad
    End Sub

    Public Sub S2CALCSAT()
        'S2CALCS:  calculation of saturation properties for one phase
        '          FORTRAN substances

        'calculate liquid saturation properties
        '--------------------------------------
        'reduced temperature/pressure
        TR = T / TC
        ' The liquid half reduces pressure with PSat, while the vapor half uses P.
        PR = PSat / PC
        'SATURATED LIQUID STATE IN SINGLE PHASE
        JSAT = 2
        JPH = 1
        'Check critical region
        Call CRITCHECK()
        ' EOS results are copied at once because the vapor EOS call below overwrites V, BE, Z, CP,
        ' CV, H, U and s.
        Call EOS()
        ESLV = V
        ESLBE = BE
        ESLZ = Z
        ESLCP = CP
        ESLCV = CV
        ESLH = H
        ESLU = U
        ESLS = s
        'CALCULATE SATURATION LIQUID PROPERTIES
        'check transport property limits
        Call TLIQTAB() 'SET SATURATED LIQUID GNU TABLE

        Call LRHCALC()
        Call LMUCALC()
        Call LCPCALC()
        Call LKCALC()
        Call SGCALC()
        LV = 1.0! / LRH
        Call LVFORM()
        LBE = ESLBE
        Call LBEFORM()
        LZ = ESLZ
        Call LZFORM()
        ' Gamma comes from EOS CP/CV, and Cv is then taken from the table CP. For example, LCP 4.2
        ' with gamma 1.1 gives LCV 3.82.
        LGA = ESLCP / ESLCV
        LCV = LCP / LGA
        Call LCPFORM()
        LH = ESLH
        LS = ESLS
        LU = ESLU
        Call LTHERMALFORM()
        Call LMUFORM()
        Call LKFORM()
        Call LPRLFORM()
        Call PVPFORM()
        Call SGFORM()

        'CALCULATE SATURATION VAPOR PROPERTIES
        'check transport property limits
        'reduced temperature/pressure
        TR = T / TC
        PR = P / PC

        'SATURATED VAPOR STATE IN SINGLE PHASE
        JSAT = 2
        JPH = 2
        Call EOS()
        ESVV = V
        ESVBE = BE
        ESVZ = Z
        ESVCP = CP
        ESVCV = CV
        ESVH = H
        ESVU = U
        ESVS = s

        Call VMUCALC()
        Call VKCALC()
        VV = ESVV
        Call VVFORM()
        VBE = ESVBE
        Call VBEFORM()
        VZ = ESVZ
        Call VZFORM()
        VCP = ESVCP
        VCV = ESVCV
        VGA = VCP / VCV
        Call VCPFORM()
        VH = ESVH
        VU = ESVU
        VS = ESVS
        Call VTHERMALFORM()
        Call VMUFORM()
        Call VKFORM()
        Call VPRLFORM()
        ' Both enthalpies must already be set; LAMFORM hides the result below 50.
        LAM = VH - LH


        Call LAMFORM()
    End Sub

    Public Sub S2CALCNONSAT()
        'S2CALCNONSATS: calculation of properties for two phase
        '               zone substances.

        'SINGLE PHASE PRESSURE OR TEMPERATURE
        If JPH = 2 Then
            Call S2CALCNONSATVAP()
        Else
            Call S2CALCNONSATLIQ()
        End If
    End Sub

    Public Sub S2CALCNONSATLIQ()
        'Edits for Chempak 4.21 ZD 101550

        If JLST = 0 Then
            Call S2NOLIQWARN()
            Exit Sub
        End If

        'SINGLE PHASE LIQUID CALCULTIONS
        'A. CALCULATE SATURATION PROPERTIES
        '**********************************
        'reduced temperature/pressure
        TR = T / TC
        PR = P / PC
        'Check critical region
        'Call CHECK CRITICAL REGION (Sets TR & PR to TR > 1 or PR > 1 )
        Call CRITCHECK()
        'reduced temperature/pressure
        TR = T / TC
        ' TR and PR are recomputed after CRITCHECK, which may have changed them.
        PR = PSat / PC
        'SATURATED LIQUID STATE IN SINGLE PHASE
        JSAT = 1
        JPH = 1
        'ES values used to back out values under saturation dome
        PRSAT = PR
        ' The first EOS call is at saturation and the second at the actual P. Their differences
        ' correct the saturation-table values to the compressed state.
        Call EOS()

        ESLVSAT = V
        ESLBESAT = BE
        ESLZSAT = Z
        ESLCPSAT = CP
        ESLCVSAT = CV
        ESLHSAT = H
        ESLUSAT = U
        ESLSSAT = s


        'B. CALCULATE NON-SATURATED VALUES AT T&P GIVEN
        '**********************************************
        'SATURATED LIQUID STATE IN SINGLE PHASE
        'reduced temperature/pressure
        TR = T / TC
        PR = P / PC
        JSAT = 1
        JPH = 1

        Call EOS()
        ESLV = V
        ESLBE = BE
        ESLZ = Z
        ESLCP = CP
        ESLCV = CV
        ESLH = H
        ESLU = U
        ESLS = s


        'C. CALCULATE LIQ PROPERTIES
        '**********************************
        'check transport property limits
        Call TLIQTAB() 'SET SATURATED LIQUID GNU TABLE

        'LIQ DENSITY
        Call LRHCALC()

        'LIQ CP and VMU  TEMPERATURE LIMITED
        Call LCPCALC()
        Call LMUCALC()


        'liq thermal cond. PRESSURE LIMITED
        Call LKCALC()

        'Surface Tension TEMP LIMITED
        Call SGCALC() 'NOTE: calculated in metric, resides in BTU

        'LIQ SPECIFIC VOLUME
        LV = 1.0! / LRH
        ' A positive DUM means compression shrank the volume. For example, 0.0170 against 0.0168
        ' lowers LV by 0.0002; a negative DUM leaves LV unchanged.
        DUM = ESLVSAT - ESLV
        'SUBTRACT GAMMA * (v - v *) from Psat to get P OFFSET FOR V
        'that is not in liquid region
        If DUM > 0 Then LV = LV - DUM
        Call LVFORM()

        'LIQ COMPRESSIBILITY
        LBE = ESLBE
        Call LBEFORM()

        'LIQ COMPRESSIBILITY FACTOR
        LZ = P * LV * MW / (R0 * T)
        Call LZFORM()

        'LIQ CP and GAMMA
        If T >= 50 Then LCP = LCP - ESLCPSAT + ESLCP
        LGA = ESLCP / ESLCV
        LCV = LCP / LGA

        'ZD 7973
        'Back extrapolated CP results for cv at temp below 50F (for
        'R134A) are not shown.

        Call LCPFORM()

        'LIQ ENTHALPY,  INTRNAL ENERGY AND LIQ ENTROPY
        LH = ESLH
        LS = ESLS
        LU = ESLU
        Call LTHERMALFORM()

        'LIQ VMU
        Call LMUFORM()  '==> CALCULATE INLINE ABOVE

        'liq thermal cond.
        Call LKFORM()

        'liq prandtl #
        Call LPRLFORM()

        'LVAP PRESSURE
        Call PVPFORM()

        'SURFACE TENSION
        Call SGFORM()

    End Sub

    Public Sub S2CALCNONSATVAP()
        'SINGLE PHASE VAPOR CALCULTIONS
        'A. CALCULATE SATURATED VAPOR PROPERTIES
        '***************************************
        'reduced temperature/pressure
        TR = T / TC
        PR = P / PC
        'SATURATED VAPOR STATE IN SINGLE PHASE
        JSAT = 1
        JPH = 2
        'Check critical region
        Call CRITCHECK()
        Call EOS()

        ESVV = V
        ESVBE = BE
        ESVZ = Z
        ESVCP = CP
        ESVCV = CV
        ESVH = H
        ESVU = U
        ESVS = s
        Call VMUCALC()   'calc vapor vmu
        Call VKCALC()  'CALC VAPOR K

        VV = ESVV
        Call VVFORM()

        VBE = ESVBE
        Call VBEFORM()

        VZ = ESVZ
        Call VZFORM()


        'SET VAPOR CP and gamma values
        VCP = ESVCP
        VCV = ESVCV
        VGA = VCP / VCV
        Call VCPFORM()

        'SET VAP H U S
        VH = ESVH
        VU = ESVU
        VS = ESVS
        Call VTHERMALFORM()


        Call VMUFORM()
        Call VKFORM()
        Call PVPFORM()
        Call VPRLFORM()
    End Sub

    Public Sub S2NOLIQWARN()
        'below is temporary
        'set all liq properites to 2 and return
        Call S2NALIQPROPS()
    End Sub

    Public Sub S2NALIQPROPS()
        For IProp As Integer = 7 To 21
            IXV1(1, IProp) = 2
        Next IProp
    End Sub

    Public Sub LVFORM()
        'CALCULATE FORMATTED LIQ VOLUME VALUES (XSV1 VALUES)

        'ESTABLISH FORMATTED NUMERIC OUTPUT STRING AND JPRINT VALUE
        XSV1(1, 9) = LV / KU(4, IU(4))
        DM = XSV1(1, 9)
        Call FORMATS()
        JFV1(1, 9) = JFM
        IXV1(1, 9) = 1
    End Sub

    Public Sub LBEFORM()
        'LIQ BETA
        XSV1(1, 10) = LBE / KU(11, IU(11))
        DM = XSV1(1, 10)
        Call FORMATS()
        JFV1(1, 10) = JFM
        IXV1(1, 10) = 1
    End Sub

    Public Sub LZFORM()
        'LIQ Z
        XSV1(1, 11) = LZ
        DM = XSV1(1, 11)
        Call FORMATS()
        JFV1(1, 11) = JFM
        IXV1(1, 11) = 1
    End Sub

    Public Sub LCPFORM()
        'LIQ CP and gamma  - over T limit link to VAP, C and GA, VIS and LAMBDA
        If ILCRIT = 1 Then
            IXV1(1, 12) = 2
            IXV1(1, 13) = 2
        Else
            'CP
            XSV1(1, 12) = LCP / KU(7, IU(7))
            DM = XSV1(1, 12)
            Call FORMATS()
            JFV1(1, 12) = JFM
            IXV1(1, 12) = 1

            If T < 50 Then
                IXV1(1, 13) = 2
            Else
                'GAMMA for Liquid CP is gamma; for solid CP is Cv
                XSV1(1, 13) = LCV / KU(7, IU(7))
                DM = XSV1(1, 13)
                Call FORMATS()
                JFV1(1, 13) = JFM
                IXV1(1, 13) = 1
            End If
        End If
    End Sub

    Public Sub LTHERMALFORM()
        'LIQ H, U and S
        If T < 50 Then
            IXV1(1, 14) = 2
            IXV1(1, 17) = 2
            IXV1(1, 15) = 2
            Exit Sub
        End If

        XSV1(1, 14) = LH / KU(9, IU(9))
        DM = XSV1(1, 14)
        Call FORMATS()
        JFV1(1, 14) = JFM
        IXV1(1, 14) = 1

        'LIQ INT ENERGY
        XSV1(1, 15) = LU / KU(9, IU(9))
        DM = XSV1(1, 15)
        Call FORMATS()
        JFV1(1, 15) = JFM
        IXV1(1, 15) = 1

        'LIQ ENTROPY
        XSV1(1, 17) = LS / KU(10, IU(10))
        DM = XSV1(1, 17)
        Call FORMATS()
        JFV1(1, 17) = JFM
        IXV1(1, 17) = 1
    End Sub

    Public Sub LMUFORM()
        'LIQ VIS
        XSV1(1, 18) = LMU / KU(5, IU(5))
        DM = XSV1(1, 18)
        Call FORMATS()
        JFV1(1, 18) = JFM
        IXV1(1, 18) = 1
    End Sub

    Public Sub LKFORM()
        'LIQ THERMAL CONDUCTIVITY
        XSV1(1, 19) = LK / KU(6, IU(6))
        DM = XSV1(1, 19)
        Call FORMATS()
        JFV1(1, 19) = JFM
        IXV1(1, 19) = 1
    End Sub

    Public Sub LPRLFORM()
        'CALC LIQ PRANDL V.
        'LIQ PRANDTl NOT CALCULATED OVER LCRIT LIMIT
        If ILCRIT = 1 Then
            IXV1(1, 20) = 2
            Exit Sub
        End If
        ' Computed from base-unit values before scaling, so the unit selection does not change
        ' this dimensionless number.
        LPRL = LCP * LMU / LK
        XSV1(1, 20) = LPRL
        DM = XSV1(1, 20)
        Call FORMATS()
        JFV1(1, 20) = JFM
        IXV1(1, 20) = 1
    End Sub

    Public Sub PVPFORM()

        'SET P SAT AT SATURATION
        'VAPOR PRESSURE
        If T > TC Then
            IXV1(1, 7) = 0
            IXV1(2, 7) = 0
            Exit Sub
        End If
        ' Pressure conversion adds the PCON offset after scaling. Both phases share the value, and
        ' above TC it is hidden with 0 rather than 2.
        XSV1(1, 7) = PSat / KU(2, IU(2)) + PCON(IU(2))
        XSV1(2, 7) = XSV1(1, 7)
        DM = XSV1(1, 7)
        Call FORMATS()
        JFV1(1, 7) = JFM
        JFV1(2, 7) = JFV1(1, 7)
        IXV1(1, 7) = 1
        IXV1(2, 7) = 1
    End Sub

    Public Sub LAMFORM()
        'HEAT OF VAPORIZATION NOT SHOWN BELOW 50
        If T < 50 Then
            IXV1(2, 16) = 2
            Exit Sub
        End If
        'NOTE LAMBDA CALCULATED IN SI UNITS
        XSV1(2, 16) = LAM / KU(8, IU(8))
        DM = XSV1(2, 16)
        Call FORMATS()
        JFV1(2, 16) = JFM
        IXV1(2, 16) = 1
    End Sub

    Public Sub SGFORM()

        'SURFACE TENSION
        XSV1(1, 21) = SG / KU(12, IU(12))
        DM = XSV1(1, 21)
        Call FORMATS()
        JFV1(1, 21) = JFM
        IXV1(1, 21) = 1
    End Sub

    Public Sub VVFORM()
        'CALCULATE FORMATTED VAP VOLUME VALUES (XSV1 VALUES)
        'ESTABLISH FORMATTED NUMERIC OUTPUT STRING AND JPRINT VALUE
        XSV1(2, 9) = VV / KU(4, IU(4))
        DM = XSV1(2, 9)
        Call FORMATS()
        JFV1(2, 9) = JFM
        IXV1(2, 9) = 1
    End Sub


    Public Sub VBEFORM()
        'VAP BETA
        XSV1(2, 10) = VBE / KU(11, IU(11))
        DM = XSV1(2, 10)
        Call FORMATS()
        JFV1(2, 10) = JFM
        IXV1(2, 10) = 1
    End Sub

    Public Sub VZFORM()
        'VAP Z
        XSV1(2, 11) = VZ
        DM = XSV1(2, 11)
        Call FORMATS()
        JFV1(2, 11) = JFM
        IXV1(2, 11) = 1
    End Sub

    Public Sub VCPFORM()
        'CP, GAMMA
        'THESE ARE  STEP VAR AND MUST BE FORMATTED
        'OUTPUT VAPOR ZONE IMBEDDED USE VO1U VALUES
        'ESTABLISH FORMATTED NUMERIC OUTPUT STRING AND JPRINT VALUE
        If IVCRIT = 1 Then
            IXV1(2, 12) = 2
            IXV1(2, 13) = 2
        ElseIf T < 50 Then
            IXV1(2, 12) = 2
            IXV1(2, 13) = 2
        Else
            'CP
            XSV1(2, 12) = VCP / KU(7, IU(7))
            DM = XSV1(2, 12)
            Call FORMATS()
            JFV1(2, 12) = JFM

            'GAMMA
            XSV1(2, 13) = VCV / KU(7, IU(7))
            DM = XSV1(2, 13)
            Call FORMATS()
            JFV1(2, 13) = JFM
            IXV1(2, 12) = 1
            IXV1(2, 13) = 1
        End If

    End Sub

    Public Sub VTHERMALFORM()
        'ENTROPY, ENTHALPY, INT ENERGY


        If T < 50 Then

            IXV1(2, 14) = 2
            IXV1(2, 15) = 2
            IXV1(2, 17) = 2

        Else
            'ENTALPHY
            XSV1(2, 14) = VH / KU(9, IU(9))
            DM = XSV1(2, 14)
            Call FORMATS()
            JFV1(2, 14) = JFM

            'INTRNAL ENERGY
            XSV1(2, 15) = VU / KU(9, IU(9))
            DM = XSV1(2, 15)
            Call FORMATS()
            JFV1(2, 15) = JFM

            'ENTROPY
            XSV1(2, 17) = VS / KU(10, IU(10))
            DM = XSV1(2, 17)
            Call FORMATS()
            JFV1(2, 17) = JFM

            IXV1(2, 14) = 1
            IXV1(2, 15) = 1
            IXV1(2, 17) = 1

        End If

    End Sub

    Public Sub VTHERMALSET()

        'JUST SET FORMATS ON
        'Needed for aiding metric rounding in PROPOUT
        'PROBLEMS WHEN stored vapor value is < 50 because
        'thermals have calculation limits in vtherm.VB.  Therefore vfrm is set to
        'two in those areas and can't be calced.  This forces stored
        'lower limit values for metric temps from propini used over
        'direct conversions.  However, there are metric calculated
        'values above 50 F not suscpetible to rounding errors due to
        'converstion of 50 F limited values for metric to BTU.  This approach
        'avoids the rounding errors for the sat data at saturation.
        'Note the sat AFT data are calc'd at the same temps so no problem

        'JUST SET FORMATS ON FOR VAP
        'Needed for aiding metric rounding in PROPOUT


        For IProp As Integer = 9 To 15
            ' The display code is copied from DUM, which must hold the wanted code when this is
            ' called. Index 16 is left alone.
            IXV1(2, IProp) = DUM
        Next IProp
        IXV1(2, 17) = DUM
    End Sub

    Public Sub VMUFORM()
        XSV1(2, 18) = VMU / KU(5, IU(5))
        DM = XSV1(2, 18)
        Call FORMATS()
        JFV1(2, 18) = JFM
        IXV1(2, 18) = 1
    End Sub

    Public Sub VKFORM()
        XSV1(2, 19) = VK / KU(6, IU(6))
        DM = XSV1(2, 19)
        Call FORMATS()
        JFV1(2, 19) = JFM
        IXV1(2, 19) = 1
    End Sub

    Public Sub VPRLFORM()
        'Calculations rolling into incompressible fluid range
        'at high temperautre producing odd vpr1's and dvpr1
        'thus force missing
        If IVCRIT = 1 Then
            IXV1(2, 20) = 2
            Exit Sub
        End If

        VPRL = VCP * VMU / VK
        XSV1(2, 20) = VPRL
        DM = XSV1(2, 20)
        Call FORMATS()
        JFV1(2, 20) = JFM
        IXV1(2, 20) = 1
    End Sub

    Public Sub VMISSFORM()
        'Set vap missing variables
        IXV1(2, 21) = 2
        If JSAT2 = 1 Then IXV1(2, 16) = 2
    End Sub

    Public Sub V1CWARNING()

    End Sub

    Public Sub Var2CalcVFORM()
        'CALCULATE TOTAL PROPERTY LIQ VOLUME
        'LRH =  RHO
        'V = 1/RHO
        LRH = LRHS(IG1) * G1 + LRHS(IG2) * G2 + LRHS(IG3) * G3 + LRHS(IG4) * G4
        LV = 1.0! / LRH
        'ESTABLISH FORMATTED NUMERIC OUTPUT STRING AND JPRINT VALUE
        XSV2(2) = LV / KU(4, IU(4))
        DM = XSV2(2)
        Call FORMATS()
        JFV2(2) = JFM
        IXV2(2) = 1.0#
    End Sub

    Public Sub Var2CalcBEFORM()
        'LIQ BETA
        DUM = LRHS(IG1) * DG1 + LRHS(IG2) * DG2 + LRHS(IG3) * DG3 + LRHS(IG4) * DG4
        ' Beta is -(d rho/dT)/rho. For example, rho 1000 and a slope of -0.5 give 0.0005 per
        ' degree.
        LBE = -DUM / LRH
        XSV2(3) = LBE / KU(11, IU(11))
        DM = XSV2(3)
        Call FORMATS()
        JFV2(3) = JFM
        IXV2(3) = 1.0#
    End Sub

    Public Sub Var2CalcCPFORM()
        'LIQ CP
        LCP = LCPS(IG1) * G1 + LCPS(IG2) * G2 + LCPS(IG3) * G3 + LCPS(IG4) * G4
        'SET LCP TO LIQ CV UNDERNEATH ANTOINE LIMIT
        LCP = LCP / (1.0! - T / TC)
        XSV2(4) = LCP / KU(7, IU(7))
        DM = XSV2(4)
        Call FORMATS()
        JFV2(4) = JFM
        IXV2(4) = 1.0#
    End Sub

    Public Sub Var2CalcHFORM()
        'LIQ H ,LIQ ENTHALPY
        LH = LHS(IG1) * G1 + LHS(IG2) * G2 + LHS(IG3) * G3 + LHS(IG4) * G4
        XSV2(5) = LH / KU(9, IU(9))
        DM = XSV2(5)
        Call FORMATS()
        JFV2(5) = JFM
        IXV2(5) = 1.0#
    End Sub

    Public Sub Var2CalcSFORM()
        'ENTROPY, LIQ S
        LS = LSS(IG1) * G1 + LSS(IG2) * G2 + LSS(IG3) * G3 + LSS(IG4) * G4
        XSV2(6) = LS / KU(10, IU(10))
        DM = XSV2(6)
        Call FORMATS()
        JFV2(6) = JFM
        IXV2(6) = 1.0#
    End Sub

    Public Sub Var2CalcMUFORM()
        'LIQ Vmu-BASIS IS 10 TEMP STEPS BETWEEN LIQ TRANS LIMITS
        'SET LIQ VMU BY TAKING TEMP INCREMENT, THEN USE DELTA TEMP
        'LOCATE BASE TEMPERATURE T2 = T1 + 10 DEG/9
        DUM = 1.0! + (T - TLO) / DTREF
        I1 = CShort(Int(DUM))

        If I1 < 1 Then I1 = 1
        If I1 > 10 Then I1 = 10

        I2 = CShort(I1 + 1)
        T1 = TLO + (I1 - 1) * DTREF
        T2 = T1 + DTREF
        'CALCULATE B AND A CONSTANTS FOR KINEMATICE VISCOSITY
        B = CSng((System.Math.Log(LMUS(I1) / LMUS(I2))) / (1.0! / T1 - 1.0! / T2))
        A = CSng(System.Math.Log(LMUS(I1)) - B / T1)
        LMU = CSng(System.Math.Exp(A + B / T))

        XSV2(7) = LMU / KU(5, IU(5))
        DM = XSV2(7)
        Call FORMATS()

        JFV2(7) = JFM
        IXV2(7) = 1.0#
    End Sub

    Public Sub Var2CalcKFORM()
        'LIQ THERMAL CONDUCTIVITY
        LK = LKS(IG1) * G1 + LKS(IG2) * G2 + LKS(IG3) * G3 + LKS(IG4) * G4
        XSV2(8) = LK / KU(6, IU(6))
        DM = XSV2(8)
        Call FORMATS()
        JFV2(8) = JFM
        IXV2(8) = 1.0#
    End Sub

    Public Sub Var2CalcPRLFORM()
        'LIQ PRANDTl #
        LPRL = LCP * LMU / LK
        XSV2(9) = LPRL
        DM = XSV2(9)
        Call FORMATS()
        JFV2(9) = JFM
        IXV2(9) = 1.0#
    End Sub

    Public Sub Var2CalcTLOFORM()
        ' Temperature is scaled and then shifted by TCON, so offset scales convert correctly.
        XSV2(10) = TLO / KU(1, IU(1)) + TCON(IU(1))
        DM = XSV2(10)
        Call FORMATS()
        JFV2(10) = JFM
        IXV2(10) = 1.0#

    End Sub

    Public Sub Var2CalcTHIFORM()
        XSV2(11) = THI / KU(1, IU(1)) + TCON(IU(1))
        DM = XSV2(11)
        Call FORMATS()
        JFV2(11) = JFM
        IXV2(11) = 1.0#
    End Sub

End Module
