Module QuarticSolution

    '**************************************************************************
    'Routine for solving for polynomial roots using Bairstow's method.
    'The roots can be complex.
    '
    'INPUTS   Coef is an array of dimension NPoly containing the coefficients
    '                of the polynomial.  Coef(1) is the constant coefficient.
    '             NPoly is the order on the polynomial.  The dimensions of Coef
    '                and the maximum order of the poynomial must be at least NPoly+1.
    '
    'OUTPUTS  RootR is an array of dimension NPoly of the real parts of each root.
    '             RootI is an array of dimension NPoly of the imaginary parts
    '                of each root.
    '             NFlg is a status flag.  A value of 0 is normal, while NFlg
    '                is 1 of no convergence occurs on a root.  Convergence
    '                failure on any root destroys the accuracy of the other roots.
    Public Sub POLYROOT(ByRef Coef() As Object, ByRef NPoly As Integer, ByRef RootR() As Object, ByRef RootI() As Object, ByRef NFLG As Integer)

        '**************************************************************************
        Dim RLast, SLast As Double
        Dim V As Double
        'An array B used for temorary storage
        Dim B(NPoly + 1) As Object
        Dim DelR, DelS As Double
        'Convergence criterion for roots.  A value of 1E-12
        'is usually good enough for double precision.
        Dim es As Double = 0.000000000001

        'Initialize variables.
        NFLG = 0
        Dim K As Integer
        'Index is an integer used as a flag for the degree of convergence.
        Dim Index As Integer = 0
        Dim nLoop, ISwap, J As Integer
        'NN is the order of the reduced polynomial containing the unknown
        'roots.
        Dim NN As Integer = NPoly
        'NNN is the order of the polynomial whose coefficients are swapped
        'in and out of B.
        Dim NNN As Integer = NN
        'nRt is the number of the root being stored.
        Dim nRt As Integer = 1
        'NTerm is the number of coefficients that are swapped.
        Dim NTerm As Integer = NN + 1
        Dim NIter As Integer
        'NPlus1 is just an integer equal to NPoly+1.
        Dim NPlus1 As Integer = NN + 1
        Dim U, Temp, FR, DR, DI, FI, R1, R, ZR, ZRNew, S1, S, ZI, ZINew As Double

        'Reverse the order of the coefficients for the current polynomial.
        For J = 1 To NPlus1
            ' B(1) holds the leading coefficient and B(NN+1) the constant. For NPoly = 2,
            ' Coef(1..3) = c0, c1, c2 gives B(1..3) = c2, c1, c0.
            B(NPlus1 - J + 1) = Coef(J)
        Next

        'Find one root or complex pair of roots for the successively reduced
        'polynomial by repeated application of Bairstow's Method.  The
        'complex roots are found as pairs because each such root has a
        'corresponding complex conjugate root which must be present because
        'the coefficients of the polynomial are all real.
        '
        'Initialize the guesses for R (the real part of a complex root) and
        'S (the imaginary part of a complex root) for each iteration by the
        'method of synthetic division with remainder
10:     R = 0.00500101
        S = 0.01000101
        nLoop = 0
20:     R1 = R
        ' Each restart swaps the guesses and scales them by -10, so repeated failures search
        ' further out. The first pass gives R = -0.1000101, S = -0.0500101, and the second gives R
        ' = 0.500101, S = 1.000101.
        R = -10.0 * S
        S = -10.0 * R1
        R1 = R
        S1 = S
        nLoop = nLoop + 1
        NIter = 0

        'Perform Newton's method with synthetic division
30:     DR = 0.0
        DI = 0.0
        FI = 0.0
        ZI = 0.0
        ZR = 1.0
        FR = CDbl(B(NN + 1))
        ' A zero constant term means x = 0 is a root. It is deflated at once, and NNN and NTerm
        ' also drop, so later swaps cover only the polynomial divided by x.
        If FR = 0.0 Then
            'The constant term is zero, so zero is a root.
            R1 = 0.0
            NNN = NNN - 1
            NTerm = NTerm - 1
            S1 = 0.0
            U = 0.0
            V = R1
            NN = NN - 1
            GoTo 70
        End If
        ' Each pass evaluates the polynomial and its derivative at z = R1 + i*S1. B(NN-K+1) is the
        ' coefficient of z^K, ZR + i*ZI steps through z^K, and FR + i*FI sums f(z). DR and DI sum
        ' f'(z) with its imaginary part negated, so the correction below is the complex Newton
        ' step -f(z)/f'(z).
        For K = 1 To NN
            Temp = CDbl(B(NN - K + 1))
            ZRNew = R1 * ZR - S1 * ZI
            ZINew = R1 * ZI + S1 * ZR
            FR = FR + Temp * ZRNew
            FI = FI + Temp * ZINew
            DR = DR + K * ZR * Temp
            DI = DI - K * ZI * Temp
            ZR = ZRNew
            ZI = ZINew
        Next
        ' Derivative parts below 1E-20 are cleared so that a near-zero slope is caught by the U =
        ' 0 test.
        If Math.Abs(DR) < 1.0E-20 Then DR = 0.0
        If Math.Abs(DI) < 1.0E-20 Then DI = 0.0
        ' U is |f'(z)|^2, the denominator of both corrections. Zero means z is a stationary point
        ' and no Newton step exists.
        U = DR ^ 2 + DI ^ 2
        If U = 0.0 Then
            If Index <> 0 Then
                R1 = RLast
                S1 = SLast
                GoTo 40
            End If
            GoTo 20
        End If
        'Calculate the correction delta r, delta s, to the previous guesses
        'R1 = r and S1 = s.
        DelR = (FI * DI - FR * DR) / U
        R1 = R1 + DelR
        DelS = -(FR * DI + FI * DR) / U
        S1 = S1 + DelS
        If Math.Abs(DelS) + Math.Abs(DelR) < es Then GoTo 40
        'Test to find if the number of iterations is less than 500, in which
        'case another iteration of Newton's method is tried.
        NIter = NIter + 1
        If NIter < 500 Then GoTo 30
        If Index <> 0 Then GoTo 40
        ' After five starting guesses, NFLG is set and RootR and RootI from nRt onward are left as
        ' they were.
        If nLoop >= 5 Then
            NFLG = 1
            GoTo 90
        End If
        GoTo 20

        'Switch the coefficients held in Coef and B and the orders NN and
        'NNN, so that the root is refined on the other polynomial.
40:     For J = 1 To NTerm
            Temp = CDbl(Coef(NPlus1 - J + 1))
            Coef(NPlus1 - J + 1) = B(J)
            B(J) = Temp
        Next
        ISwap = NN
        NN = NNN
        NNN = ISwap
        '
        'Test to find if the switch has already been performed
        If Index <> 0 Then GoTo 60
        Index = 1
        '
        'Save the values of R and S in case the iteration on the other
        'polynomial fails.
        RLast = R1
        SLast = S1
        NIter = 0
        GoTo 30

60:     Index = 0
        '
        'Test to find if the root is real or a complex pair.
        If Math.Abs(S1) >= es * Math.Abs(R1) Then
            'The correct reduction term for use in the new R and S values
            'including the effects of S is found.  "V" represents the value
            'of c in Bairstow's equation c+bR+aS.
            V = R1 + R1
            ' A root r + is and its conjugate form the factor x^2 - 2r*x + (r^2 + s^2). For 1 +/-
            ' 2i, V = 2 and U = 5.
            U = R1 ^ 2 + S1 ^ 2
            'Decrease the order of the quotion polynomial by two because
            'the new reduction term is second degree in X.
            NN = NN - 2
        Else
            'The root is real.
            S1 = 0.0
            U = 0.0
            V = R1
            NN = NN - 1
        End If

        'Adjust the coefficients of the dividend polynomial.
70:     B(2) = B(2) + V * B(1)
        ' This is synthetic division of B by x^2 - V*x + U, leaving the quotient in B(1..NN+1).
        ' For a real root U is 0, so this divides by x - R1. For example, x^2 - 3x + 2 with root 2
        ' gives B(2) = -3 + 2*1 = -1, which is the quotient x - 1.
        For J = 2 To NN
            B(J + 1) = B(J + 1) + V * B(J) - U * B(J - 1)
        Next
        '
        'Start storing the roots in the RootR and RootI arrays.
80:     RootI(nRt) = S1
        RootR(nRt) = R1
        nRt = nRt + 1
        '
        'If U is not zero a complex pair of roots has been determined.
        'Store the complex conjugate of the last root in the RootI and
        'RootR arrays.
        If U <> 0.0 Then
            ' The conjugate is stored on a second pass through 80; clearing U prevents a third
            ' pass.
            S1 = -S1
            U = 0.0
            GoTo 80
        End If

        If NN > 0 Then GoTo 10

        'Return arrays to their initial states.
90:     Array.Clear(B, 0, B.Length)

    End Sub

    '***************************************************************
    '                  Quartic Solution
    '
    '    This routine finds the four roots of a quartic equation
    '       A1*x^4 + A2*x^3 + A3*x^2 + A4*x + A5 == 0
    '
    'Input values: A1, A2, A3, A4, A5
    '   (note that A1 must be non-zero)
    'Output values: Q1, Q2, Q3, Q4 - four real roots
    '               nroot - number of real roots
    '                      (0 <= nroot <= 4)
    '
    '******************************************************************
    Public Sub QUARTIC(ByRef A1 As Double, ByRef A2 As Double, ByRef A3 As Double, ByRef A4 As Double, ByRef A5 As Double, ByRef Q1 As Double, ByRef Q2 As Double, ByRef Q3 As Double, ByRef Q4 As Double, ByRef nroot As Integer)

        Dim nroot3, nroot1, nroot2 As Integer
        Dim RMax, R1, R2, R3, X1, X2, X3, X4 As Double

        ' Set initial values
        nroot = 0
        Q1 = 0
        Q2 = 0
        Q3 = 0
        Q4 = 0

        ' Perform preliminary substitution to
        ' obtain equation (1) of QUARTIC.HTML
        Dim D3 As Double
        ' A1 divides every term, so it must be non-zero. Substituting x = y + p1, with p1 = -B1/4,
        ' removes the cubic term and leaves y^4 + M1*y^2 + N1*y + K1 = 0.
        Dim B1 As Double = A2 / A1
        Dim B2 As Double = A3 / A1
        Dim B3 As Double = A4 / A1
        Dim B4 As Double = A5 / A1
        Dim p1 As Double = (-B1) / 4
        Dim p2 As Double = p1 * p1
        Dim L2 As Double = p2 * p1
        Dim L1 As Double = L2 * p1
        Dim M1 As Double = 6 * p2 + 3 * B1 * p1 + B2
        Dim N1 As Double = 4 * L2 + 3 * B1 * p2 + 2 * B2 * p1 + B3
        Dim K1 As Double = L1 + B1 * L2 + B2 * p2 + B3 * p1 + B4
        Dim SqR As Double

        ' Find the roots of cubic equation (6), obtained
        ' from the resolvent of the quartic (3)
        Dim C1 As Double = 1
        ' This is the resolvent cubic z^3 + 2*M1*z^2 + (M1^2 - 4*K1)*z - N1^2 = 0. Any root of it
        ' lets the depressed quartic split into two quadratics.
        Dim C2 As Double = 2 * M1
        Dim C3 As Double = M1 * M1 - 4 * K1
        Dim D1 As Double = -N1 * N1
        CUBIC(C1, C2, C3, D1, R1, R2, R3, nroot3)

        ' Pick a root by choosing the largest
        ' root of the cubic R1, R2 and R3
        Select Case nroot3
            ' CUBIC returns no real roots only from its exception handler, and all outputs then
            ' stay zero.
            Case 0
                GoTo abort
            Case 1
                RMax = R1
            Case 2
                RMax = R1
                If (R2 > RMax) Then RMax = R2
            Case 3
                RMax = R1
                If (R2 > RMax) Then RMax = R2
                If (R3 > RMax) Then RMax = R3
        End Select

        ' Use RMax to solve for the four roots
        ' of the quartic (1), using Ferrari's method (section 7)
        SqR = Math.Sqrt(RMax)
        ' With SqR = Sqrt(RMax), y^4 + M1*y^2 + N1*y + K1 = (y^2 + SqR*y + D2)(y^2 - SqR*y + D3),
        ' because D2 + D3 = M1 + RMax and D3 - D2 = N1/SqR. When RMax is zero, N1 is zero and
        ' D2 and D3 are the roots of t^2 - M1*t + K1 = 0 instead.
        Dim D2 As Double
        If SqR = 0 Then
            D2 = M1 * M1 - 4 * K1
            If D2 < 0 Then GoTo abort
            D3 = (M1 + Math.Sqrt(D2)) / 2
            D2 = (M1 - Math.Sqrt(D2)) / 2
        Else
            D2 = (M1 + RMax - N1 / SqR) / 2
            D3 = (M1 + RMax + N1 / SqR) / 2
        End If

        ' Check whether two of the quadratic roots are real
        Dim QA As Double = 1
        ' Each quadratic gives 0 or 2 real roots in y, shifted back by p1. So nroot is 0, 2 or 4,
        ' and two real roots always go into Q1 and Q2.
        QUADRATIC(QA, SqR, D2, X1, X2, nroot1)
        QA = 1
        QUADRATIC(QA, -SqR, D3, X3, X4, nroot2)

        ' Piece together the results for Q1, Q2, Q3 and Q4,
        ' being careful in case some roots are complex.
        ' (See Section 7.)
        If (nroot1 + nroot2 = 0) Then
            ' All roots are complex
        ElseIf (nroot1 + nroot2 = 4) Then
            ' All roots are real
            Q1 = X1 + p1
            Q2 = X2 + p1
            Q3 = X3 + p1
            Q4 = X4 + p1
            nroot = 4
        ElseIf (nroot1 = 0) Then
            ' The roots of the first quadratic are both complex
            Q1 = X3 + p1
            Q2 = X4 + p1
            nroot = 2
        Else
            ' The roots of the second quadratic are both complex
            Q1 = X1 + p1
            Q2 = X2 + p1
            nroot = 2
        End If

abort:

    End Sub

    '****************************************************************
    '
    'A subroutine to solve CUBIC polynomial equations.
    'There is always at least one real root (the others being possibly
    'complex pairs or real pairs).
    '
    'Inputs are four the coefficients  B1, B2, B3, B4
    '          where B1 x^3 + B2 x^2 + B3 x + B4 == 0
    '
    '
    'Outputs are: X1, X2 and X3 - the roots
    '            nroot - number of real roots
    '                   (1 <= nroot <= 3)
    '
    'Equations are taken from Numerical Recipes in Fortran, page 146 (3e)
    '*****************************************************************
    Public Sub CUBIC(ByRef B1 As Double, ByRef B2 As Double, ByRef B3 As Double, ByRef B4 As Double, ByRef X1 As Double, ByRef X2 As Double, ByRef X3 As Double, ByRef nroot As Integer)
        Dim A As Double, b As Double, c As Double, D As Double, e As Double, f As Double, g As Double, h As Double
        Try
            ' Set constants
            A = B2 / B1
            c = B3 / B1
            e = B4 / B1

            ' Setup for trig. solution
            f = (A ^ 2 - 3 * c) / 9
            g = (2 * A ^ 3 - 9 * A * c + 27 * e) / 54

            ' If roots are all real, use a trigonometric function
            ' to get at the answer.
            If g ^ 2 < f ^ 3 Then
                ' g^2 < f^3 forces f > 0 and |g / Sqrt(f^3)| < 1, so the square root is real and
                ' Acos gets a valid argument.
                h = Math.Acos(g / CommonNumbers.Sqrt(f ^ 3))
                X1 = -2 * CommonNumbers.Sqrt(f) * Math.Cos(h / 3) - A / 3
                X2 = -2 * CommonNumbers.Sqrt(f) * Math.Cos((h + 6.2831854) / 3) - A / 3
                X3 = -2 * CommonNumbers.Sqrt(f) * Math.Cos((h - 6.2831854) / 3) - A / 3
                ' There are three real roots to the equation
                nroot = 3
            Else
                ' If only one real root, use the standard formula.
                b = -1.0 * CommonNumbers.Sign(g, True) * (Math.Abs(g) + CommonNumbers.Sqrt(g ^ 2 - f ^ 3)) ^ (1 / 3)

                ' Avoid division by zero when calculating
                ' first pass at the answer.
                If CommonNumbers.NearRealNumbers(Math.Abs(b), 0.000001, 0.99999) Then
                    D = 0
                Else
                    D = f / b
                End If

                ' Here g^2 >= f^3, so the cube root's base is non-negative. X1 is b + f/b - A/3,
                ' and the f/b term is dropped when b counts as zero.
                X1 = (b + D) - (A / 3)
                X2 = 0
                X3 = 0
                ' There is only one real root (since the others come in pairs)
                nroot = 1
            End If
        Catch ex As Exception
            ' Any exception gives nroot = 0 with all roots zero, which QUARTIC treats as no
            ' solution.
            X1 = 0
            X2 = 0
            X3 = 0
            nroot = 0
        End Try
    End Sub

    '****************************************************************
    '
    'A subroutine to solve quadratic polynomial equations.
    'There are twp roots either real or complex.
    '
    'Inputs are three the coefficients  C1, C2, C3
    '          where C1 x^2 + C2 x + C3 == 0
    '
    '
    'Outputs are: X1, X2 - the roots
    '            nroot - number of real roots
    '                    (0 <= nroot <= 2)
    '*****************************************************************
    Public Sub QUADRATIC(ByRef C1 As Double, ByRef C2 As Double, ByRef C3 As Double, ByRef X1 As Double, ByRef X2 As Double, ByRef nroot As Integer)
        Dim q As Double

        ' Initially set nroot to zero
        nroot = 0
        X1 = 0
        X2 = 0

        ' Begin preliminary calculations
        q = C2 * C2 - 4 * C1 * C3

        ' Real root
        If q >= 0 Then
            ' (See Numerical Recipes in Fortran, page 147)
            q = -0.5 * (C2 + If(C2 < 0, -1, 1) * Math.Sqrt(q))
            ' Adding the root with C2's sign avoids cancellation, and X2 follows from X1*X2 =
            ' C3/C1. For x^2 - 3x + 2, q = 1, then q = 2, giving X1 = 2 and X2 = 1. A double root
            ' (q = 0) is reported as two equal real roots.
            X1 = q / C1
            If q <> 0 Then X2 = C3 / q
            nroot = 2
        End If

    End Sub

End Module
