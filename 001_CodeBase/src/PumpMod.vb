' Numeric and lookup helpers for pumps in a junction network read from the global JctObj array:
' polynomial root finding and least-squares fitting, a check that a pump curve crosses into
' positive flow, steady control speed by the affinity laws, control-state codes, slurry and
' viscosity de-rating, and text labels. FindRoot and FindAnotherRoot rank the roots that
' RankedRoots gets from the recursive PolyRealRoots, which evaluates through PolyValue.
' PumpCurveOK then tests the curve's slope at the chosen root with GetPolyFirstDerivative. The
' viscosity tables are module fields filled by SetStaticConstants and read by GetAbscissaValue,
' GetViscousFlow and GetCE. The first two of these fit lines through nearby rows with
' PolyCurveFit, so SetStaticConstants must run before any of the three.
Option Strict Off
Option Explicit On

Module PUMPMod

    ' Slurry de-rating methods of a pump (SlurryDerateMethod): 1 and 2 need the impeller size,
    ' 3 takes the user's CH, CQ and CE factors.
    Public Enum SolidsDerateMethod
        None = 0
        HICorrectionFactor = 1
        Warman = 2
        User_Defined = 3
    End Enum

    ''' <summary>
    ''' Indexed (row, end point 1 or 2, coordinate 1 or 2): each row holds the two end points of one
    ''' straight line, and the row's key sits at the same index in DHValues; index 0 of every
    ''' dimension stays unused.
    ''' </summary>
    Private DHData As Single(,,) ' size is set in SetStaticConstants
    ''' <summary>
    ''' Keys rise row by row, one per DHData row; GetAbscissaValue stops at the first key not below
    ''' its input, so that order must hold.
    ''' </summary>
    Private DHValues As Single() ' size is set in SetStaticConstants
    Private NumDHData As Integer 'Number of Head Rise (Actually H*Q/N) vs P Data Sets
    ''' <summary>
    ''' Same layout as DHData, keyed by ViscValues, but GetViscousFlow reads coordinate 2 as each
    ''' line's x and coordinate 1 as its y.
    ''' </summary>
    Private ViscData As Single(,,) ' size is set in SetStaticConstants
    ''' <summary>
    ''' Rising keys, one per ViscData row; GetViscousFlow stops at the first key strictly above its
    ''' input.
    ''' </summary>
    Private ViscValues As Single() ' size is set in SetStaticConstants
    Private NumViscData As Integer 'Number of Viscosity correction data sets
    ''' <summary>
    ''' Indexed (row, column), one two-column point per row, 12 rows from index 1.
    ''' </summary>
    Private CQData As Single(,) ' size is set in SetStaticConstants
    Private NumCQData As Integer
    ''' <summary>
    ''' Indexed (row, series 1 to 4, coordinate): four point series of 13 rows each, starting at
    ''' index 1.
    ''' </summary>
    Private CHData As Single(,,) ' size is set in SetStaticConstants
    Private NumCHData As Integer

    ''' <summary>
    ''' Indexed (row, column); GetCE reads column 1, which must rise row by row, against column 2.
    ''' </summary>
    Private CEData As Single(,) ' size is set in SetStaticConstants
    Private NumCEData As Integer


    Public Const WATERVISCOSITY_CST_AT68F As Double = 1.0# ' 1 cst
    Public Const ASSUMED_MAX_EFFICIENCY_DECIMAL As Double = 0.8 ' Used when "maximum assumed efficiency" is indicated (see Viscosity_Correction_MaxEff_Flag).

    Public Enum Viscosity_Correction_MaxEff_Flags
        maxEff_NoError = 0
        maxEff_UseNominalEffAsMaxEff = 1
        maxEff_AssumeMaxEff = 2
        ''' <summary>
        ''' Equal to maxEff_AssumeMaxEff, so it marks the highest valid flag value rather than a
        ''' flag of its own.
        ''' </summary>
        maxEff_Max = 2
    End Enum
    ' These flags are used to indicate a when viscosity correction efficiencies exceed 1.0.
    Private Viscosity_Correction_MaxEff_Flag As Integer

    ''' <summary>
    ''' Values not listed return Nothing, unlike DerateMethodText, which returns an empty string.
    ''' </summary>
    ''' <summary>
    ''' Base-10 logarithm.
    ''' </summary>
    Function log10(ByVal X As Double) As Double
        ' Math.Log10 gives negative infinity for zero and NaN for a negative value rather than
        ' raising an error; GetAbscissaValue and GetCE test their inputs for zero before taking
        ' logs.
        log10 = System.Math.Log10(X)
    End Function

    ' The pump's control-if-exceeded choice (CJctPump.ControlIfExceeded): 0 always, 1 only above
    ' the setting, 2 only below it. The form gives -1 when no choice is checked: such a pump never
    ' controls.
    Public Enum EvaluateFlag
        evaluateOff = -1
    End Enum

    ' The real roots of Consts(0) + Consts(1) X + ... + Consts(Order) X^Order, in rising order.
    ' Each root of the derivative splits the line into stretches where the polynomial is
    ' monotonic, so each stretch holds at most one root, found by halving to Tolerance.
    Private Function PolyRealRoots(ByVal Consts() As Double, ByVal Order As Integer, ByVal Tolerance As Double, ByVal RelativeTolerance As Boolean) As System.Collections.Generic.List(Of Double)
        Dim Roots As New System.Collections.Generic.List(Of Double)
        Dim i As Integer
        Dim Bound As Double
        Dim Scale As Double

        ' Zero leading constants are dropped first, so the true degree picks the method and
        ' Consts(Order) is nonzero for the divisions below; an all-zero polynomial or a nonzero
        ' constant returns no roots.
        Do While Order > 0 AndAlso Consts(Order) = 0
            Order = Order - 1
        Loop
        If Order < 1 Then Return Roots
        ' A line has exactly one root, -Consts(0) / Consts(1), taken directly with no search; this
        ' is also where the recursion on derivatives bottoms out.
        If Order = 1 Then
            Roots.Add(-Consts(0) / Consts(1))
            Return Roots
        End If

        ' Derivative constants i * Consts(i); the recursive call returns its real roots, the
        ' turning points, in rising order. Example: x^2 - 4 (Consts -4, 0, 1) gives the derivative
        ' 0 + 2x with the single turning point 0.
        Dim Deriv(Order - 1) As Double
        For i = 1 To Order
            Deriv(i - 1) = i * Consts(i)
        Next i
        Dim Turns As System.Collections.Generic.List(Of Double) = PolyRealRoots(Deriv, Order - 1, Tolerance, RelativeTolerance)

        ' Cauchy's bound: every root lies within 1 + max |Consts(i) / Consts(Order)|.
        For i = 0 To Order - 1
            Bound = System.Math.Max(Bound, System.Math.Abs(Consts(i) / Consts(Order)))
            Scale = System.Math.Max(Scale, System.Math.Abs(Consts(i)))
        Next i
        Bound = Bound + 1
        ' Scale becomes 1e-12 times the largest constant magnitude and is the threshold below
        ' which a polynomial value counts as zero. For x^2 - 4: Bound = 4 + 1 = 5 and Scale =
        ' 4e-12.
        Scale = System.Math.Max(Scale, System.Math.Abs(Consts(Order))) * 0.000000000001

        ' Break points are -Bound, each turning point strictly inside the bound, then Bound; the
        ' recursion returns turning points in rising order, so the list stays sorted. For x^2 - 4
        ' the points are -5, 0, 5.
        Dim Points As New System.Collections.Generic.List(Of Double)
        Points.Add(-Bound)
        For Each T As Double In Turns
            If T > -Bound And T < Bound Then Points.Add(T)
        Next T
        Points.Add(Bound)

        For i = 0 To Points.Count - 2
            Dim Lower As Double = Points(i)
            Dim Upper As Double = Points(i + 1)
            Dim FLower As Double = PolyValue(Consts, Order, Lower)
            Dim FUpper As Double = PolyValue(Consts, Order, Upper)
            ' A stretch whose lower end already evaluates to zero records that end as a root, and
            ' the check against the last root keeps one value from being added twice in a row. A
            ' root lying exactly on a break point is thus caught as the lower end of the following
            ' stretch.
            If System.Math.Abs(FLower) <= Scale Then
                If Roots.Count = 0 OrElse Roots(Roots.Count - 1) <> Lower Then Roots.Add(Lower)
            ElseIf System.Math.Abs(FUpper) > Scale And System.Math.Sign(FLower) <> System.Math.Sign(FUpper) Then
                ' Bisection keeps the half whose ends differ in sign. It stops once the width is
                ' within Tolerance, scaled by |Middle| above 1 when RelativeTolerance is set, or
                ' after 200 halvings. For x^2 - 4, the stretch -5 to 0 (values 21 and -4) closes
                ' on -2 and the stretch 0 to 5 on 2.
                For Iteration As Integer = 1 To 200
                    Dim Middle As Double = (Lower + Upper) / 2
                    Dim FMiddle As Double = PolyValue(Consts, Order, Middle)
                    If System.Math.Sign(FMiddle) = System.Math.Sign(FLower) Then
                        Lower = Middle
                        FLower = FMiddle
                    Else
                        Upper = Middle
                    End If
                    If RelativeTolerance Then
                        If Upper - Lower <= Tolerance * System.Math.Max(1, System.Math.Abs(Middle)) Then Exit For
                    ElseIf Upper - Lower <= Tolerance Then
                        Exit For
                    End If
                Next Iteration
                Roots.Add((Lower + Upper) / 2)
            End If
            ' The final break point Bound has no stretch after it, so a zero there is added on the
            ' last pass.
            If i = Points.Count - 2 AndAlso System.Math.Abs(FUpper) <= Scale Then Roots.Add(Upper)
        Next i
        Return Roots
    End Function

    ''' <summary>
    ''' Horner's rule from the highest constant down: for Consts -4, 0, 1 at X = 5, the value runs
    ''' 1, 5, 21.
    ''' </summary>
    Private Function PolyValue(ByVal Consts() As Double, ByVal Order As Integer, ByVal X As Double) As Double
        Dim Value As Double = 0
        For i As Integer = Order To 0 Step -1
            Value = Value * X + Consts(i)
        Next i
        Return Value
    End Function

    ' The real roots of the polynomial, the ones that meet the sign asked for first, each group in
    ' order of distance from xGuess; SatisfyCount tells how many meet it.
    Private Function RankedRoots(ByRef Consts() As Single, ByVal Order As Integer, ByVal xGuess As Single, ByVal PositiveOnly As Boolean, ByVal NegativeOnly As Boolean, ByVal RelativeTolerance As Boolean, ByVal Tolerance As Single, ByRef SatisfyCount As Integer) As System.Collections.Generic.List(Of Double)
        ' The Single constants are widened to Double for the search, and the tolerance is held at
        ' 1e-12 or more, so a zero Tolerance still lets bisection stop by width rather than at the
        ' iteration cap.
        Dim C(Order) As Double
        For i As Integer = 0 To Order
            C(i) = Consts(i)
        Next i
        Dim Roots As System.Collections.Generic.List(Of Double) = PolyRealRoots(C, Order, System.Math.Max(Tolerance, 0.000000000001), RelativeTolerance)
        Dim Good As New System.Collections.Generic.List(Of Double)
        Dim Bad As New System.Collections.Generic.List(Of Double)
        For Each R As Double In Roots
            ' Zero fails both sign tests: under PositiveOnly a root of exactly 0 goes to Bad.
            If (PositiveOnly And R <= 0) Or (NegativeOnly And R >= 0) Then
                Bad.Add(R)
            Else
                Good.Add(R)
            End If
        Next R
        ' Both groups sort by distance from xGuess, and Bad goes after Good, so index 0 is the
        ' nearest satisfying root when one exists and every index below SatisfyCount satisfies.
        ' Example: roots -1, 2, 3 with xGuess 0 under PositiveOnly give the list 2, 3, -1 and
        ' SatisfyCount 2.
        Good.Sort(Function(A As Double, B As Double) System.Math.Abs(A - xGuess).CompareTo(System.Math.Abs(B - xGuess)))
        Bad.Sort(Function(A As Double, B As Double) System.Math.Abs(A - xGuess).CompareTo(System.Math.Abs(B - xGuess)))
        SatisfyCount = Good.Count
        Good.AddRange(Bad)
        Return Good
    End Function

    ' Solves Consts(0) + Consts(1) X + ... + Consts(Order) X^Order = 0. Root receives the root
    ' nearest xGuess that meets the sign asked for (PositiveOnly: above zero, NegativeOnly: below
    ' zero); when none does, the real root nearest xGuess. Tolerance is the width the root is
    ' found to, relative to its size when RelativeTolerance is set. The result says whether the
    ' root is the only real one and whether it meets the sign.
    Function FindRoot(ByRef Consts() As Single, ByVal Order As Integer, ByRef Root As Single, Optional ByVal xGuess As Single = 0, Optional ByVal PositiveOnly As Boolean = True, Optional ByVal NegativeOnly As Boolean = False, Optional ByVal RelativeTolerance As Boolean = True, Optional ByVal Tolerance As Single = 0.000001) As rootEnum
        Dim SatisfyCount As Integer
        Dim Roots As System.Collections.Generic.List(Of Double)

        ' Input checks come before any search: missing constants, an order below 1, an array
        ' shorter than Order + 1, or both sign flags at once give RootError, and Root keeps the
        ' value passed in.
        If Consts Is Nothing OrElse Order < 1 OrElse UBound(Consts) < Order OrElse (PositiveOnly And NegativeOnly) Then
            Return rootEnum.RootError
        End If
        Roots = RankedRoots(Consts, Order, xGuess, PositiveOnly, NegativeOnly, RelativeTolerance, Tolerance, SatisfyCount)
        ' No real root at all, as for x^2 + 1; Root again keeps its incoming value.
        If Roots.Count = 0 Then Return rootEnum.RootImaginary
        Root = CSng(Roots(0))
        ' RootUnique needs exactly one real root in total. So 10 - x^2, with one positive and one
        ' negative root, gives RootMultiple with Root near 3.162 even though only one root meets
        ' PositiveOnly.
        If Roots.Count = 1 Then
            If SatisfyCount = 1 Then Return rootEnum.RootUnique
            Return rootEnum.RootUniqueUnsatisfactory
        End If
        If SatisfyCount = 0 Then Return rootEnum.RootMultipleUnsatisfactory
        Return rootEnum.RootMultiple
    End Function

    ' After FindRoot: the next root that meets the sign asked for, skipping the Discard nearest
    ' xGuess (the ones already found). rootNone when there is no other such root.
    Function FindAnotherRoot(ByRef Consts() As Single, ByVal Order As Integer, ByRef Root As Single, Optional ByVal xGuess As Single = 0, Optional ByVal Discard As Integer = 1, Optional ByVal PositiveOnly As Boolean = True, Optional ByVal NegativeOnly As Boolean = False, Optional ByVal RelativeTolerance As Boolean = True, Optional ByVal Tolerance As Single = 0.000001) As rootEnum
        Dim SatisfyCount As Integer
        Dim Roots As System.Collections.Generic.List(Of Double)

        If Consts Is Nothing OrElse Order < 1 OrElse UBound(Consts) < Order OrElse (PositiveOnly And NegativeOnly) Then
            Return rootEnum.RootError
        End If
        Roots = RankedRoots(Consts, Order, xGuess, PositiveOnly, NegativeOnly, RelativeTolerance, Tolerance, SatisfyCount)
        If Roots.Count = 0 Then Return rootEnum.RootImaginary
        ' Discard indexes the ranked list, so 0 repeats FindRoot's answer and 1 gives the
        ' second-nearest satisfying root. Only indexes below SatisfyCount are used, so a root
        ' failing the sign test is never returned, and rootNone comes back instead. RootUnique
        ' comes back only when a single root satisfies and Discard is 0.
        If Discard < 0 Then Discard = 0
        If Discard >= SatisfyCount Then Return rootEnum.rootNone
        Root = CSng(Roots(Discard))
        If SatisfyCount = 1 Then Return rootEnum.RootUnique
        Return rootEnum.RootMultiple
    End Function

    ' The speed (a fraction of the curve's speed) at which the pump of junction JctIndex runs its
    ' steady operating point: by the affinity laws a pump at speed s gives s^2 H(Q / s), so s is
    ' found, by halving between 1% and 200%, where that equals the steady rise of one pump at its
    ' steady flow. ConfigIndex 0 uses the current configuration. 1 when the pump has no curve or
    ' no steady flow, or the point cannot be reached in that range.
    Function CalcCtrlPumpSpeed(ByVal JctIndex As Integer, ByVal ConfigIndex As Integer) As Single
        Dim Consts() As Single
        Dim NumConsts As Integer
        Dim Density As Double
        Dim Flow As Double
        Dim Target As Double
        Dim Lower As Double = 0.01
        Dim Upper As Double = 2.0#
        Dim Middle As Double
        Dim i As Integer

        ' Preset to 1, full curve speed, so every early Exit Function returns it.
        CalcCtrlPumpSpeed = 1
        If JctIndex <= 0 Then Exit Function
        With JctObj(JctIndex).JPump
            If ConfigIndex <= 0 Then ConfigIndex = .CurrentConfig
            ' A configuration index outside 1 to NumConfigs, including a current configuration of
            ' 0, also returns 1.
            If ConfigIndex < 1 Or ConfigIndex > .NumConfigs Then Exit Function
            NumConsts = .PumpConfig(ConfigIndex).NumCurveFitConsts
            If NumConsts < 1 Then Exit Function
            ' Copied from CurveFitConstantSolver in rising power order for AffinityRise;
            ' PumpCurveOK reads CurveFitConstant instead.
            ReDim Consts(NumConsts - 1)
            For i = 0 To NumConsts - 1
                Consts(i) = .PumpConfig(ConfigIndex).CurveFitConstantSolver(i)
            Next i
            Density = .getDensity(0)
            ' Zero or negative density or steady flow returns 1, which also keeps the divisions by
            ' Density below away from zero.
            If Density <= 0 Or .SteadyFlowOnePump <= 0 Then Exit Function
            ' The curve's flow and rise in its own terms: volumetric flow for flow type 0, feet of
            ' fluid for a head curve (pressure type 0).
            If .FlowType = 0 Then Flow = .SteadyFlowOnePump / Density Else Flow = .SteadyFlowOnePump
            If .PressureType = 0 Then Target = .SteadyPressureRise * 144.0# / Density Else Target = .SteadyPressureRise
        End With

        ' The halving assumes the rise grows with speed between 1% and 200%. If the rise at 1% is
        ' already above the target, or the rise at 200% is still below it, no speed in range fits
        ' and 1 is returned.
        If AffinityRise(Consts, NumConsts, Flow, Lower) > Target Or AffinityRise(Consts, NumConsts, Flow, Upper) < Target Then Exit Function
        ' Sixty halvings shrink the 1.99-wide bracket far below Single precision, and the lower
        ' end moves up whenever the rise falls short of the target. Example: curve 100 - 0.01 Q^2
        ' at flow 50 gives 100 s^2 - 25, so a target of 56 lands on s^2 = 0.81, speed 0.9.
        For i = 1 To 60
            Middle = (Lower + Upper) / 2
            If AffinityRise(Consts, NumConsts, Flow, Middle) < Target Then Lower = Middle Else Upper = Middle
        Next i
        CalcCtrlPumpSpeed = CSng((Lower + Upper) / 2)
    End Function

    ''' <summary>
    ''' Evaluates the curve at Flow / Speed by Horner's rule and scales the result by Speed^2; Speed
    ''' is never zero, since CalcCtrlPumpSpeed keeps it at 0.01 or more. With Consts 100, 0, -0.01,
    ''' Flow 50 and Speed 0.9: Q / s = 55.56, the curve gives 69.14, and times 0.81 that is 56.
    ''' </summary>
    Private Function AffinityRise(ByVal Consts() As Single, ByVal NumConsts As Integer, ByVal Flow As Double, ByVal Speed As Double) As Double
        Dim Rise As Double = 0
        For i As Integer = NumConsts - 1 To 0 Step -1
            Rise = Rise * (Flow / Speed) + Consts(i)
        Next i
        Return Rise * Speed ^ 2
    End Function

    ''' <summary>
    ''' Slope at X of the polynomial Consts(0) + Consts(1) X + ... + Consts(Order) X^Order.
    ''' </summary>
    Function GetPolyFirstDerivative(ByVal X As Single, ByRef Consts() As Single, ByVal Order As Integer) As Single
        Dim i As Integer
        Dim Slope As Double

        ' Sums in Double. Since X^0 is taken as 1, X = 0 gives Consts(1), the slope at zero flow.
        ' Consts must hold at least Order + 1 entries.
        For i = 1 To Order
            Slope = Slope + i * Consts(i) * CDbl(X) ^ (i - 1)
        Next i
        GetPolyFirstDerivative = CSng(Slope)
    End Function

    ''' <summary>
    ''' Least-squares polynomial of order M through the N points X(1..N), Y(1..N): Coef(0..M) are
    ''' the constants of X^0 to X^M. The normal equations are solved by Gaussian elimination with
    ''' partial pivoting; with fewer points than constants, or a singular system, Coef is left 0.
    ''' </summary>
    Sub PolyCurveFit(ByRef X() As Single, ByRef Y() As Single, ByVal N As Integer, ByVal M As Integer, ByRef Coef() As Single)
        Dim A(M, M + 1) As Double
        Dim SumXPow(2 * M) As Double
        Dim i, j, k, PivotRow As Integer
        Dim XPow, Factor, Temp As Double

        ' Coef is resized when too short, which replaces the caller's array since it is ByRef, and
        ' it is zeroed before the checks, so each early exit leaves all constants 0.
        If UBound(Coef) < M Then ReDim Coef(M)
        For i = 0 To M
            Coef(i) = 0
        Next i
        ' Fewer points than constants cannot fix the fit. X and Y are read from index 1 to N, and
        ' index 0 is ignored.
        If M < 0 Or N < M + 1 Then Exit Sub

        ' Sums of X^0 to X^2M, and of Y times X^0 to X^M in the last column.
        For k = 1 To N
            XPow = 1.0#
            For i = 0 To 2 * M
                SumXPow(i) = SumXPow(i) + XPow
                If i <= M Then A(i, M + 1) = A(i, M + 1) + Y(k) * XPow
                XPow = XPow * X(k)
            Next i
        Next k
        ' Entry (i, j) of the normal-equation matrix is the sum of X^(i+j). Example: points (0,1),
        ' (1,3), (2,5) with M = 1 give the rows 3, 3 | 9 and 3, 5 | 13.
        For i = 0 To M
            For j = 0 To M
                A(i, j) = SumXPow(i + j)
            Next j
        Next i

        ' Forward elimination: the row with the largest magnitude in column i is swapped up. An
        ' exact zero pivot marks a singular system, and the sub exits with Coef still 0.
        For i = 0 To M
            PivotRow = i
            For k = i + 1 To M
                If System.Math.Abs(A(k, i)) > System.Math.Abs(A(PivotRow, i)) Then PivotRow = k
            Next k
            If A(PivotRow, i) = 0 Then Exit Sub
            If PivotRow <> i Then
                For j = i To M + 1
                    Temp = A(i, j)
                    A(i, j) = A(PivotRow, j)
                    A(PivotRow, j) = Temp
                Next j
            End If
            For k = i + 1 To M
                Factor = A(k, i) / A(i, i)
                For j = i To M + 1
                    A(k, j) = A(k, j) - Factor * A(i, j)
                Next j
            Next k
        Next i

        Dim Solution(M) As Double
        For i = M To 0 Step -1
            Temp = A(i, M + 1)
            For j = i + 1 To M
                Temp = Temp - A(i, j) * Solution(j)
            Next j
            Solution(i) = Temp / A(i, i)
        Next i
        For i = 0 To M
            Coef(i) = CSng(Solution(i))
        Next i
    End Sub

    Function PumpTypeText(ByRef PumpType As PumpTypeEnum) As String
        Select Case PumpType
            Case PumpTypeEnum.PumpTypeCurve
                PumpTypeText = "Pump Curve"
            Case PumpTypeEnum.PumpTypeVolFlow
                PumpTypeText = "Fixed Volumetric Flow Rate"
            Case PumpTypeEnum.PumpTypeMassFlow
                PumpTypeText = "Fixed Mass Flow Rate"
            Case PumpTypeEnum.PumpTypeFixedHeadRise
                PumpTypeText = "Fixed Head Rise"
            Case PumpTypeEnum.PumpTypeFixedPressureRise
                PumpTypeText = "Fixed Pressure Rise"
            Case PumpTypeEnum.PumpTypeFixedCompressionRatio
                PumpTypeText = "Fixed Compression Ratio"
        End Select
    End Function

    Function CalcCHSolids(ByVal SGS As Single, ByVal Cv As Single, ByVal imp_diam As Single, ByVal xh As Single, ByVal d50 As Single) As Single
        ' THIS IS THE WARMAN CORRECTION FOR SOLIDS SLURRY OF F(SG,Cv,Dmp,H,d50)
        Dim B As Single, C As Single, wcf As Single
        Dim D As Single

        imp_diam = imp_diam * 12 ' convert impeller diam to inches
        ' C depends on the diameter in inches after the conversion above: 4.04 up to 28, otherwise
        ' 6.5.
        If imp_diam <= 28 Then
            C = 4.04
        Else
            C = 6.5
        End If

        ' Exponent of the d50 term; for d50 = 1000, D = 0.4.
        D = (0.4) * (1000.0# / d50) ^ (0.25)

        ' wcf stays 1, so the concentration enters linearly as Cv / 0.15.
        wcf = 1

        'Calc head ratio function
        B = C * (d50 * 0.001) ^ D * (43.75 / imp_diam) ^ 0.9 * ((SGS - 1.0#) / 1.65) ^ 0.65 * (Cv / 0.15) ^ wcf * (1.0# - xh) ^ 2
        ' B is clamped to 0 to 100, so the factor stays within 0 to 1. Example: SGS 2.65, Cv 0.15,
        ' a diameter of 43.75 inches, xh 0 and d50 1000 make every other factor 1, so B = C = 6.5
        ' and the factor is 0.935.
        If B < 0 Then
            B = 0
        ElseIf B > 100 Then
            B = 100
        End If
        ' A NaN B, as when SGS below 1 raises a negative base to 0.65, fails both clamps and this
        ' test, so the Else branch returns 1.
        If B <= 100 Then
            CalcCHSolids = 1 - B / 100
        Else
            CalcCHSolids = 1
        End If

    End Function

    Function DerateMethodText(ByRef SlurryFlowMethod As Integer) As String
        ' The Integer is compared against SolidsDerateMethod values; any other number, such as 4
        ' or -1, gives an empty string.
        Select Case SlurryFlowMethod
            Case SolidsDerateMethod.None
                DerateMethodText = "None"
            Case SolidsDerateMethod.HICorrectionFactor
                DerateMethodText = "ANSI/HI 12.1-12.6-2005"
            Case SolidsDerateMethod.Warman
                DerateMethodText = "Warman"
            Case SolidsDerateMethod.User_Defined
                DerateMethodText = "User Defined"
            Case Else
                DerateMethodText = ""
        End Select
    End Function

    Sub LoadStandardFourQuadDataIntoArrays()
    End Sub

    Sub LoadStandardFourQuadDataIntoArraysBrownRogers()
    End Sub

    Sub LoadStandardFourQuadDataIntoArraysDonsky()
    End Sub

    Sub LoadStandardFourQuadDataIntoArraysThorley()
    End Sub

    Function PumpCtrlState(ByRef JctIndex As Integer) As Integer
        ' 0=Not a pump, 1=NoCtrl, 2=SpecOkay, 3=Off, 4=SetPtOk, 5=Ctrl Backpressure, 6=Never Ctrl
        If EXE_Mode Then On Error Resume Next
        If Not (JctObj(JctIndex).JctType = JunctionTypeEnum.PUMP) Then
            PumpCtrlState = 0
            Exit Function
        End If
        Dim pump As CJctPump = JctObj(JctIndex).JPump
        ' The checks run in a fixed precedence and the first match wins: control switched off (1),
        ' a special condition on the junction (2), a flow-control pump (4), a pump set never to
        ' control (6), a pump now controlling (5), and otherwise 3. So a pump with control off
        ' reports 1 even under a special condition.
        If pump.ControlType = PumpControlTypeEnum.PumpCtrlOff Then
            PumpCtrlState = 1
        ElseIf JctObj(JctIndex).SpecialCondition > 0 Then
            PumpCtrlState = 2
        ElseIf pump.IsControlFlowPump Then
            PumpCtrlState = 4
        ElseIf pump.ControlIfExceeded = EvaluateFlag.evaluateOff Then
            PumpCtrlState = 6
        ElseIf pump.IsPumpControlling Then
            PumpCtrlState = 5
        Else
            PumpCtrlState = 3
        End If
        ' Releases only this local reference; the junction keeps its pump object.
        pump = Nothing
    End Function

    Function PumpCurveOK(Optional ByVal JctIndex As Integer = 0, Optional ByRef ArgConstants As Object = Nothing,
                        Optional ByVal CurveOrder As Integer = 0, Optional ByRef DisplayWarning As Boolean = False) As Boolean
        ' JctIndex is used when we are checking a pump in the GUI.
        ' ArgConstants, CurveOrder are used by SOLVMOD code to check the curve.
        ' This function determines if the pump curve specified contains a portion of the curve in the first quadrant (Q>0, H>0)
        Dim beforedot, afterdot As Single
        Dim PumpCheckCode As Boolean
        Dim PumpCurveConsts As Single()
        ' With a junction, the constants come from the pump's current configuration. Junctions
        ' that are not pumps, pump types past PumpTypeCurve, curve fit types other than 1 and
        ' all-zero constants are passed as OK without a check.
        If JctIndex > 0 Then ' Use data from the CJctPump object.
            If JctObj(JctIndex).JctType <> JunctionTypeEnum.PUMP Then
                PumpCurveOK = True
                Exit Function
            End If
            With JctObj(JctIndex).JPump
                If .PumpType > PumpTypeEnum.PumpTypeCurve Then
                    PumpCurveOK = True
                    Exit Function
                End If
                If .PumpConfig(.CurrentConfig).CurveFitType <> 1 Then
                    PumpCurveOK = True
                    Exit Function
                Else ' Set up PumpCurveConsts array based on CJctPump properties.
                    Dim EntryFlag As Boolean = False
                    CurveOrder = .PumpConfig(.CurrentConfig).NumCurveFitConsts - 1
                    ReDim PumpCurveConsts(CurveOrder)
                    For i As Integer = 0 To CurveOrder
                        PumpCurveConsts(i) = .PumpConfig(.CurrentConfig).CurveFitConstant(i)
                        If PumpCurveConsts(i) <> 0.0# Then EntryFlag = True
                    Next i
                    If EntryFlag = False Then
                        PumpCurveOK = True
                        Exit Function
                    End If
                End If
            End With ' .JPump
        Else ' No junction specified. Use values from ArgConstants array.
            Dim EntryFlag As Boolean = False
            ' ArgConstants must be indexable from 0 to CurveOrder; being an Object, it is read
            ' late-bound.
            ReDim PumpCurveConsts(CurveOrder)
            For i As Integer = 0 To CurveOrder
                PumpCurveConsts(i) = ArgConstants(i)
                If PumpCurveConsts(i) <> 0.0# Then EntryFlag = True
            Next i
        End If
        ' Underlying code is same no matter where the PumpCurveConsts values originate.
        Dim root As rootEnum
        ' PumpCheckCode True means the curve passes or is not judged, and False raises the warning
        ' below when DisplayWarning is set. Order 0 is a constant with no root and passes.
        Select Case CurveOrder
            Case 0
                ' No root. Return false in this case.
                PumpCheckCode = True
            Case 1
                ' A line passes when flat and fails when rising. When it falls it passes only if
                ' its single root is above zero, that is Consts(0) > 0; e.g. 100 - 2Q crosses at
                ' 50 and passes.
                If PumpCurveConsts(1) = 0 Then
                    ' No root.
                    PumpCheckCode = True
                ElseIf PumpCurveConsts(1) > 0 Then
                    ' p negative. No root in first quadrant.
                    PumpCheckCode = False
                Else ' PumpCurveConsts(1) < 0
                    ' Is pump flow rate positive within range? FindRoot will tell us.
                    Dim xGuess As Single = 0.0#
                    root = FindRoot(PumpCurveConsts, CurveOrder, beforedot, xGuess)
                    If root = rootEnum.RootUnique Then
                        PumpCheckCode = True
                    Else
                        PumpCheckCode = False
                    End If
                End If
            Case 2
                Dim xGuess As Single = 0.0#
                ' PositiveOnly is left at its default, so beforedot becomes the positive root
                ' nearest zero flow when there is one. Example: 100 - 0.01 Q^2 has roots -100 and
                ' 100 and gives RootMultiple with beforedot 100; the slope there is -2, so it
                ' passes.
                root = FindRoot(PumpCurveConsts, CurveOrder, beforedot, xGuess)
                Select Case root
                    Case rootEnum.rootNone
                        CommonFiles.WriteLog()
                        PumpCheckCode = True
                    Case rootEnum.RootError
                        PumpCheckCode = True
                    ' No real root, or none above zero, means the curve never meets the positive
                    ' flow axis, so the check fails.
                    Case rootEnum.RootImaginary, rootEnum.RootUniqueUnsatisfactory, rootEnum.RootMultipleUnsatisfactory
                        PumpCheckCode = False
                    Case rootEnum.RootMultiple, rootEnum.RootUnique
                        ' The curve passes only when it is falling or flat where it meets the
                        ' positive flow axis.
                        Dim PumpCurveSlopeFirstDeriv As Single = GetPolyFirstDerivative(beforedot, PumpCurveConsts, CurveOrder)
                        If (PumpCurveSlopeFirstDeriv <= 0) Then
                            ' Curve fit is invalid (does not close off first quadrant)
                            PumpCheckCode = True
                        Else
                            PumpCheckCode = False
                        End If
                End Select
            Case Is >= 3
                Dim xGuess As Single = 0.0#
                ' Order 3 and above starts the same way, with beforedot the positive root nearest
                ' zero flow when FindRoot finds one.
                root = FindRoot(PumpCurveConsts, CurveOrder, beforedot, xGuess)
                Select Case root
                    Case rootEnum.rootNone
                        CommonFiles.WriteLog()
                        PumpCheckCode = True
                    Case rootEnum.RootError
                        PumpCheckCode = True
                        ' A RootError here is weighed again with FindPumpCurveZero, and a negative
                        ' result from it turns the check to False.
                        If FindPumpCurveZero(PumpCurveConsts, CurveOrder) < 0 Then
                            PumpCheckCode = False
                        End If
                    Case rootEnum.RootImaginary, rootEnum.RootUniqueUnsatisfactory
                        PumpCheckCode = False
                    Case rootEnum.RootMultipleUnsatisfactory, rootEnum.RootMultiple, rootEnum.RootUnique
                        ' With real roots but none above zero, FindAnotherRoot is asked for the
                        ' second satisfying root. That needs at least two satisfying roots and
                        ' this case has none, so it returns rootNone and the check fails.
                        If root = rootEnum.RootMultipleUnsatisfactory Then
                            xGuess = 0.0#
                            Dim discard As Integer = 1
                            Dim root2 As rootEnum
                            root2 = FindAnotherRoot(PumpCurveConsts, CurveOrder, beforedot, xGuess, discard)
                            If root2 = rootEnum.rootNone Then
                                PumpCheckCode = False
                                Exit Select
                            End If
                        End If

                        ' Otherwise beforedot holds the positive root nearest zero flow, and the
                        ' slope test matches the one for order 2.
                        Dim PumpCurveSlopeFirstDeriv As Single = GetPolyFirstDerivative(beforedot, PumpCurveConsts, CurveOrder)
                        If (PumpCurveSlopeFirstDeriv <= 0) Then
                            ' Curve fit is invalid (does not close off first quadrant)
                            PumpCheckCode = True
                        Else
                            PumpCheckCode = False
                        End If
                End Select
        End Select
        ' The modal message names the junction, plus the configuration when the pump has more than
        ' one; the cursor is set back to the default first.
        If DisplayWarning And PumpCheckCode = False Then
            Dim msg As String
            If JctIndex > 0 Then
                msg = "Junction " & JctObj(JctIndex).NumberAndName()
                If JctObj(JctIndex).JPump.NumConfigs > 1 Then
                    msg &= vbCrLf & "Configuration: " & JctObj(JctIndex).JPump.PumpConfig(JctObj(JctIndex).JPump.CurrentConfig).ConfigName
                End If
                msg &= vbCrLf & vbCrLf
                msg &= "The above compressor/fan appears to have an invalid curve fit. The curve fit constants do not close off the first quadrant."
                msg &= " Please consult the User Guide or Help System for more information."
            Else
                msg = "This compressor/fan appears to have an invalid curve fit. The curve fit constants do not close off the first quadrant."
                msg &= " Please consult the User Guide or Help System for more information."
            End If
            Cursor.Current = Cursors.Default
            MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
        End If
        PumpCurveOK = PumpCheckCode
    End Function

    Function Convert_to_CStoke(ByRef mu As Single, ByRef rho As Single) As Single
        ' Divides mu by rho, then by the fixed constant, and scales by one million. A zero rho
        ' yields infinity or NaN in Single arithmetic rather than an error.
        Dim Nu_stoke As Single
        ' nu = kinematic viscosity
        ' mu = dynamic viscosity, rho = density
        Nu_stoke = mu / rho
        Nu_stoke = Nu_stoke / 10.7639111056
        Convert_to_CStoke = Nu_stoke * 1000000
    End Function

    Function Convert_to_SSU(ByRef mu As Single, ByRef rho As Single) As Single
        Dim A As Single
        Dim B As Single
        Dim C As Single
        Dim Cs As Single
        Dim nu_ssu As Single
        Cs = Convert_to_CStoke(mu, rho)
        ' Solves x^2 - (Cs / 0.22) x - 818.1818 = 0 and keeps the + root, which is positive
        ' because C is negative. Dividing by x and multiplying by 0.22 shows that it inverts Cs =
        ' 0.22 x - 180 / x. Example: Cs = 0 gives x near 28.6.
        A = 1
        B = -Cs / 0.22
        C = -818.1818
        nu_ssu = (-B / 2) + (Math.Sqrt(B ^ 2 - (4 * A * C)) / 2)
        Convert_to_SSU = nu_ssu

    End Function

    Private Function GetAbscissaValue(ByRef PumpFlowGPM As Single, ByRef DHFeet As Single) As Single
        Dim A, B As Single
        Dim M As Integer
        Dim HighPoint, LowPoint As Integer
        Dim log10DHFeet, log10QAbove, log10QBelow As Single
        Dim i, p, q, r, N As Integer
        Dim log10DH, log10NuAbove, log10NuBelow As Single
        Dim log10Nu, log10PAbove, log10PBelow As Single
        Dim YVector(2) As Single

        ' A zero head returns 0 before any logarithm is taken.
        If DHFeet = 0 Then Exit Function

        M = 1


        ' HighPoint is the first row whose key is not below DHFeet, or NumDHData + 1 when DHFeet
        ' lies above every key; e.g. 50 stops at row 5 (key 60).
        For i = 1 To NumDHData
            If (DHFeet <= DHValues(i)) Then Exit For
        Next i
        HighPoint = i
        ' Three rows are used at either end and four in the middle. HighPoint 5 takes rows 3 to 6
        ' (keys 30, 40, 60, 80), HighPoint 1 or 2 takes rows 1 to 3, and 11 or beyond takes rows
        ' 10 to 12.
        If (HighPoint <= 2) Then
            N = 3
        ElseIf (HighPoint >= NumDHData - 1) Then
            N = 3
        Else
            N = 4
        End If
        ' Dimensioned 0 to N with index 0 unused, matching PolyCurveFit's points from index 1.
        Dim XData(N) As Single
        Dim YData(N) As Single

        If (HighPoint <= 2) Then
            LowPoint = 1
            p = 2
            q = 3
        ElseIf (HighPoint >= NumDHData - 1) Then
            LowPoint = NumDHData - 2
            p = NumDHData - 1
            q = NumDHData
        Else
            LowPoint = HighPoint - 2
            p = HighPoint - 1
            q = HighPoint
            r = HighPoint + 1
        End If

        XData(1) = DHValues(LowPoint)
        XData(2) = DHValues(p)
        XData(3) = DHValues(q)
        If (N = 4) Then XData(4) = DHValues(r)

        ' Each chosen row is a straight line through two points, and all of them are read at the
        ' low row's first-point x, log10QBelow. So the low row gives its own first-point y
        ' directly and the others go through Interpolate_Y.
        log10QBelow = DHData(LowPoint, 1, 1)
        YData(1) = DHData(LowPoint, 1, 2)
        YData(2) = Interpolate_Y(log10QBelow, DHData(p, 1, 1), DHData(p, 2, 1), DHData(p, 1, 2), DHData(p, 2, 2))
        YData(3) = Interpolate_Y(log10QBelow, DHData(q, 1, 1), DHData(q, 2, 1), DHData(q, 1, 2), DHData(q, 2, 2))
        If (N = 4) Then
            YData(4) = Interpolate_Y(log10QBelow, DHData(r, 1, 1), DHData(r, 2, 1), DHData(r, 1, 2), DHData(r, 2, 2))
        End If
        ' The guard keeps i = 4 out of arrays sized 0 to 3 when N = 3. Keys and line values are
        ' both logged, so the fit is made on log-log axes.
        For i = 1 To 4
            If (i <= 3 Or N = 4) Then
                XData(i) = log10(XData(i))
                YData(i) = log10(YData(i))
            End If
        Next i

        ' A least-squares straight line (M = 1) across the rows, evaluated at log10(DHFeet) and
        ' raised back to a plain value, so log10PBelow ends up holding the value itself.
        Call PolyCurveFit(XData, YData, N, M, YVector)

        log10PBelow = 0
        For i = 0 To M
            log10PBelow = log10PBelow + YVector(i) * log10(DHFeet) ^ i
        Next i
        log10PBelow = 10 ^ log10PBelow

        ' Same fit at the low row's second-point x. XData already holds logs from the first pass,
        ' so only YData is logged again.
        log10QAbove = DHData(LowPoint, 2, 1)

        YData(1) = DHData(LowPoint, 2, 2)
        YData(2) = Interpolate_Y(log10QAbove, DHData(p, 1, 1), DHData(p, 2, 1), DHData(p, 1, 2), DHData(p, 2, 2))
        YData(3) = Interpolate_Y(log10QAbove, DHData(q, 1, 1), DHData(q, 2, 1), DHData(q, 1, 2), DHData(q, 2, 2))
        If (N = 4) Then
            YData(4) = Interpolate_Y(log10QAbove, DHData(r, 1, 1), DHData(r, 2, 1), DHData(r, 1, 2), DHData(r, 2, 2))
        End If
        For i = 1 To 4
            If (i <= 3 Or N = 4) Then
                YData(i) = log10(YData(i))
            End If
        Next i

        Call PolyCurveFit(XData, YData, N, M, YVector)

        log10PAbove = 0
        For i = 0 To M
            log10PAbove = log10PAbove + YVector(i) * log10(DHFeet) ^ i
        Next i
        log10PAbove = 10 ^ log10PAbove

        ' Zero or negative flow is read at log 0 instead of taking a logarithm.
        If (PumpFlowGPM > 0) Then
            log10DHFeet = log10(PumpFlowGPM)
        Else
            log10DHFeet = 0
        End If

        ' The result is read off at the flow's log between the two fitted points (log10QBelow,
        ' log10PBelow) and (log10QAbove, log10PAbove).
        GetAbscissaValue = Interpolate_Y(log10DHFeet, log10QBelow, log10QAbove, log10PBelow, log10PAbove)

    End Function

    Private Function GetViscousFlow(ByRef Abscissa As Single, ByRef Nu_cs As Single) As Single
        Dim M As Integer
        Dim i, p, q, r, N As Integer
        Dim LowPoint, HighPoint As Integer
        Dim log10Nu, log10QAbove, log10QBelow As Single
        Dim log10Abscissa, log10NuAbove, log10NuBelow As Single
        Dim log10Viscous As Single
        Dim A As Single
        Dim B As Single
        Dim YVector(2) As Single

        M = 1

        ' HighPoint is the first row whose key is strictly above Nu_cs, or NumViscData + 1 past
        ' the table. The row choice then follows GetAbscissaValue: three rows at either end and
        ' four in the middle.
        For i = 1 To NumViscData
            If (Nu_cs < ViscValues(i)) Then Exit For
        Next i
        HighPoint = i
        If (HighPoint <= 2) Then
            N = 3
        ElseIf (HighPoint >= NumViscData - 1) Then
            N = 3
        Else
            N = 4
        End If
        Dim XData(N) As Single
        Dim YData(N) As Single

        If (HighPoint <= 2) Then
            LowPoint = 1
            p = 2
            q = 3
        ElseIf (HighPoint >= NumViscData - 1) Then
            LowPoint = NumViscData - 2
            p = NumViscData - 1
            q = NumViscData
        Else
            LowPoint = HighPoint - 2
            p = HighPoint - 1
            q = HighPoint
            r = HighPoint + 1
        End If

        XData(1) = ViscValues(LowPoint)
        XData(2) = ViscValues(p)
        XData(3) = ViscValues(q)
        If (N = 4) Then XData(4) = ViscValues(r)

        ' Here coordinate 2 of each point is the x and coordinate 1 the y, read at the low row's
        ' first-point x.
        log10NuBelow = ViscData(LowPoint, 1, 2)
        YData(1) = ViscData(LowPoint, 1, 1)
        YData(2) = Interpolate_Y(log10NuBelow, ViscData(p, 1, 2), ViscData(p, 2, 2), ViscData(p, 1, 1), ViscData(p, 2, 1))
        YData(3) = Interpolate_Y(log10NuBelow, ViscData(q, 1, 2), ViscData(q, 2, 2), ViscData(q, 1, 1), ViscData(q, 2, 1))
        If (N = 4) Then
            YData(4) = Interpolate_Y(log10NuBelow, ViscData(r, 1, 2), ViscData(r, 2, 2), ViscData(r, 1, 1), ViscData(r, 2, 1))
        End If
        ' Only the keys are logged; the line values enter the fit as they are, and the fitted
        ' value at log10(Nu_cs) is kept as a log. Nu_cs must be above zero for these logs.
        For i = 1 To 4
            If (i <= 3 Or N = 4) Then
                XData(i) = log10(XData(i))
            End If
        Next i

        Call PolyCurveFit(XData, YData, N, M, YVector)

        log10QBelow = 0
        For i = 0 To M
            log10QBelow = log10QBelow + YVector(i) * log10(Nu_cs) ^ i
        Next i

        ' Second pass at the low row's second-point x; XData keeps the logs from the first pass.
        log10NuAbove = ViscData(LowPoint, 2, 2)
        YData(1) = ViscData(LowPoint, 2, 1)
        YData(2) = Interpolate_Y(log10NuAbove, ViscData(p, 1, 2), ViscData(p, 2, 2), ViscData(p, 1, 1), ViscData(p, 2, 1))
        YData(3) = Interpolate_Y(log10NuAbove, ViscData(q, 1, 2), ViscData(q, 2, 2), ViscData(q, 1, 1), ViscData(q, 2, 1))
        If (N = 4) Then
            YData(4) = Interpolate_Y(log10NuAbove, ViscData(r, 1, 2), ViscData(r, 2, 2), ViscData(r, 1, 1), ViscData(r, 2, 1))
        End If

        Call PolyCurveFit(XData, YData, N, M, YVector)

        log10QAbove = 0
        For i = 0 To M
            log10QAbove = log10QAbove + YVector(i) * log10(Nu_cs) ^ i
        Next i

        ' Reads between (log10NuBelow, log10QBelow) and (log10NuAbove, log10QAbove) at Abscissa,
        ' then undoes the log.
        log10Viscous = Interpolate_Y(Abscissa, log10NuBelow, log10NuAbove, log10QBelow, log10QAbove)
        GetViscousFlow = 10 ^ log10Viscous

    End Function

    Private Sub SetStaticConstants()
        ' Fills every table that GetAbscissaValue, GetViscousFlow and GetCE read; until it runs
        ' those arrays are Nothing. Each table starts at index 1 with index 0 left at zero, and
        ' the searches rely on DHValues, ViscValues and CEData column 1 rising row by row.
        NumDHData = 12
        NumViscData = 19
        NumCQData = 12
        NumCHData = 13
        NumCEData = 12
        ReDim DHData(NumDHData, 2, 2)
        ReDim DHValues(NumDHData)

        ReDim ViscData(NumViscData, 2, 2)
        ReDim ViscValues(NumViscData)

        ReDim CQData(NumCQData, 2)

        ReDim CHData(NumCHData, 4, 2)

        ReDim CEData(NumCEData, 2)


        DHValues(1) = 15.0#
        DHData(1, 1, 1) = 2.0#
        DHData(1, 1, 2) = 9.25#
        DHData(1, 2, 1) = 3.51#
        DHData(1, 2, 2) = 55.2#
        DHValues(2) = 20.0#
        DHData(2, 1, 1) = 2.0#
        DHData(2, 1, 2) = 11.5#
        DHData(2, 2, 1) = 3.67#
        DHData(2, 2, 2) = 61.8#
        DHValues(3) = 30.0#
        DHData(3, 1, 1) = 2.0#
        DHData(3, 1, 2) = 14.0#
        DHData(3, 2, 1) = 3.85#
        DHData(3, 2, 2) = 69.9#
        DHValues(4) = 40.0#
        DHData(4, 1, 1) = 2.0#
        DHData(4, 1, 2) = 15.8#
        DHData(4, 2, 1) = 4.0#
        DHData(4, 2, 2) = 76.2#
        DHValues(5) = 60.0#
        DHData(5, 1, 1) = 2.0#
        DHData(5, 1, 2) = 18.7#
        DHData(5, 2, 1) = 4.0#
        DHData(5, 2, 2) = 79.3#
        DHValues(6) = 80.0#
        DHData(6, 1, 1) = 2.0#
        DHData(6, 1, 2) = 20.5#
        DHData(6, 2, 1) = 4.0#
        DHData(6, 2, 2) = 81.0#
        DHValues(7) = 100.0#
        DHData(7, 1, 1) = 2.0#
        DHData(7, 1, 2) = 22.3#
        DHData(7, 2, 1) = 4.0#
        DHData(7, 2, 2) = 82.9#
        DHValues(8) = 150.0#
        DHData(8, 1, 1) = 2.0#
        DHData(8, 1, 2) = 24.8#
        DHData(8, 2, 1) = 4.0#
        DHData(8, 2, 2) = 85.1#
        DHValues(9) = 200.0#
        DHData(9, 1, 1) = 2.0#
        DHData(9, 1, 2) = 26.5#
        DHData(9, 2, 1) = 4.0#
        DHData(9, 2, 2) = 87.2#
        DHValues(10) = 300.0#
        DHData(10, 1, 1) = 2.0#
        DHData(10, 1, 2) = 29.3#
        DHData(10, 2, 1) = 4.0#
        DHData(10, 2, 2) = 89.7#
        DHValues(11) = 400.0#
        DHData(11, 1, 1) = 2.0#
        DHData(11, 1, 2) = 31.2#
        DHData(11, 2, 1) = 4.0#
        DHData(11, 2, 2) = 91.8#
        DHValues(12) = 600.0#
        DHData(12, 1, 1) = 2.0#
        DHData(12, 1, 2) = 33.7#
        DHData(12, 2, 1) = 4.0#
        DHData(12, 2, 2) = 94.3#
        ViscValues(1) = 4.3#
        ViscData(1, 1, 1) = 2.0#
        ViscData(1, 1, 2) = 81.8#
        ViscData(1, 2, 1) = 2.588#
        ViscData(1, 2, 2) = 10.5#
        ViscValues(2) = 10.0#
        ViscData(2, 1, 1) = 2.0547#
        ViscData(2, 1, 2) = 100.0#
        ViscData(2, 2, 1) = 2.771#
        ViscData(2, 2, 2) = 10.5#
        ViscValues(3) = 15.0#
        ViscData(3, 1, 1) = 2.139#
        ViscData(3, 1, 2) = 100.0#
        ViscData(3, 2, 1) = 2.86#
        ViscData(3, 2, 2) = 10.5#
        ViscValues(4) = 20.0#
        ViscData(4, 1, 1) = 2.198#
        ViscData(4, 1, 2) = 100.0#
        ViscData(4, 2, 1) = 2.916#
        ViscData(4, 2, 2) = 10.5#
        ViscValues(5) = 32.0#
        ViscData(5, 1, 1) = 2.304#
        ViscData(5, 1, 2) = 100.0#
        ViscData(5, 2, 1) = 3.02#
        ViscData(5, 2, 2) = 10.5#
        ViscValues(6) = 43.0#
        ViscData(6, 1, 1) = 2.366#
        ViscData(6, 1, 2) = 100.0#
        ViscData(6, 2, 1) = 3.08#
        ViscData(6, 2, 2) = 10.5#
        ViscValues(7) = 65.0#
        ViscData(7, 1, 1) = 2.459#
        ViscData(7, 1, 2) = 100.0#
        ViscData(7, 2, 1) = 3.18#
        ViscData(7, 2, 2) = 10.5#
        ViscValues(8) = 88.0#
        ViscData(8, 1, 1) = 2.52#
        ViscData(8, 1, 2) = 100.0#
        ViscData(8, 2, 1) = 3.24#
        ViscData(8, 2, 2) = 10.5#
        ViscValues(9) = 132.0#
        ViscData(9, 1, 1) = 2.604#
        ViscData(9, 1, 2) = 100.0#
        ViscData(9, 2, 1) = 3.33#
        ViscData(9, 2, 2) = 10.5#
        ViscValues(10) = 176.0#
        ViscData(10, 1, 1) = 2.663#
        ViscData(10, 1, 2) = 100.0#
        ViscData(10, 2, 1) = 3.39#
        ViscData(10, 2, 2) = 10.5#
        ViscValues(11) = 220.0#
        ViscData(11, 1, 1) = 2.711#
        ViscData(11, 1, 2) = 100.0#
        ViscData(11, 2, 1) = 3.44#
        ViscData(11, 2, 2) = 10.5#
        ViscValues(12) = 330.0#
        ViscData(12, 1, 1) = 2.798#
        ViscData(12, 1, 2) = 100.0#
        ViscData(12, 2, 1) = 3.53#
        ViscData(12, 2, 2) = 10.5#
        ViscValues(13) = 440.0#
        ViscData(13, 1, 1) = 2.857#
        ViscData(13, 1, 2) = 100.0#
        ViscData(13, 2, 1) = 3.6#
        ViscData(13, 2, 2) = 10.5#
        ViscValues(14) = 660.0#
        ViscData(14, 1, 1) = 2.944#
        ViscData(14, 1, 2) = 100.0#
        ViscData(14, 2, 1) = 3.68#
        ViscData(14, 2, 2) = 10.5#
        ViscValues(15) = 880.0#
        ViscData(15, 1, 1) = 3.01#
        ViscData(15, 1, 2) = 100.0#
        ViscData(15, 2, 1) = 3.74#
        ViscData(15, 2, 2) = 10.5#
        ViscValues(16) = 1320.0#
        ViscData(16, 1, 1) = 3.1#
        ViscData(16, 1, 2) = 100.0#
        ViscData(16, 2, 1) = 3.83#
        ViscData(16, 2, 2) = 10.5#
        ViscValues(17) = 1760.0#
        ViscData(17, 1, 1) = 3.16#
        ViscData(17, 1, 2) = 100.0#
        ViscData(17, 2, 1) = 3.89#
        ViscData(17, 2, 2) = 10.5#
        ViscValues(18) = 2200.0#
        ViscData(18, 1, 1) = 3.21#
        ViscData(18, 1, 2) = 100.0#
        ViscData(18, 2, 1) = 3.94#
        ViscData(18, 2, 2) = 10.5#
        ViscValues(19) = 3300.0#
        ViscData(19, 1, 1) = 3.29#
        ViscData(19, 1, 2) = 100.0#
        ViscData(19, 2, 1) = 4.02#
        ViscData(19, 2, 2) = 12.0#
        CQData(1, 1) = 2.808
        CQData(1, 2) = 100.0#
        CQData(2, 1) = 2.917
        CQData(2, 2) = 99.4625#
        CQData(3, 1) = 3.01
        CQData(3, 2) = 98.325#
        CQData(4, 1) = 3.12
        CQData(4, 2) = 95.8875#
        CQData(5, 1) = 3.21
        CQData(5, 2) = 92.475#
        CQData(6, 1) = 3.29
        CQData(6, 2) = 88.25#
        CQData(7, 1) = 3.36
        CQData(7, 2) = 83.5375#
        CQData(8, 1) = 3.43
        CQData(8, 2) = 78.0125#
        CQData(9, 1) = 3.49
        CQData(9, 2) = 72.4875#
        CQData(10, 1) = 3.54
        CQData(10, 2) = 66.8
        CQData(11, 1) = 3.58
        CQData(11, 2) = 61.6
        CQData(12, 1) = 3.64
        CQData(12, 2) = 54.6125

        CHData(1, 1, 1) = 2.0#
        CHData(1, 1, 2) = 100.0#
        CHData(2, 1, 1) = 2.2#
        CHData(2, 1, 2) = 100.0#
        CHData(3, 1, 1) = 2.49#
        CHData(3, 1, 2) = 100.0#
        CHData(4, 1, 1) = 2.65#
        CHData(4, 1, 2) = 99.3#
        CHData(5, 1, 1) = 2.78#
        CHData(5, 1, 2) = 98.9#
        CHData(6, 1, 1) = 2.88#
        CHData(6, 1, 2) = 98.7#
        CHData(7, 1, 1) = 3.01#
        CHData(7, 1, 2) = 97.4#
        CHData(8, 1, 1) = 3.14#
        CHData(8, 1, 2) = 96.0#
        CHData(9, 1, 1) = 3.26#
        CHData(9, 1, 2) = 93.7#
        CHData(10, 1, 1) = 3.37#
        CHData(10, 1, 2) = 90.5#
        CHData(11, 1, 1) = 3.46#
        CHData(11, 1, 2) = 86.6#
        CHData(12, 1, 1) = 3.54#
        CHData(12, 1, 2) = 82.5#
        CHData(13, 1, 1) = 3.63#
        CHData(13, 1, 2) = 77.5#
        CHData(1, 2, 1) = 2.0#
        CHData(1, 2, 2) = 100.0#
        CHData(2, 2, 1) = 2.1#
        CHData(2, 2, 2) = 100.0#
        CHData(3, 2, 1) = 2.2#
        CHData(3, 2, 2) = 100.0#
        CHData(4, 2, 1) = 2.4#
        CHData(4, 2, 2) = 100.0#
        CHData(5, 2, 1) = 2.73#
        CHData(5, 2, 2) = 98.5#
        CHData(6, 2, 1) = 2.91#
        CHData(6, 2, 2) = 97.0#
        CHData(7, 2, 1) = 3.07#
        CHData(7, 2, 2) = 95.4#
        CHData(8, 2, 1) = 3.2#
        CHData(8, 2, 2) = 92.9#
        CHData(9, 2, 1) = 3.32#
        CHData(9, 2, 2) = 89.2#
        CHData(10, 2, 1) = 3.4#
        CHData(10, 2, 2) = 85.5#
        CHData(11, 2, 1) = 3.51#
        CHData(11, 2, 2) = 80.0#
        CHData(12, 2, 1) = 3.57#
        CHData(12, 2, 2) = 76.7#
        CHData(13, 2, 1) = 3.63#
        CHData(13, 2, 2) = 72.6#
        CHData(1, 3, 1) = 2.0#
        CHData(1, 3, 2) = 100.0#
        CHData(2, 3, 1) = 2.1#
        CHData(2, 3, 2) = 100.0#
        CHData(3, 3, 1) = 2.385#
        CHData(3, 3, 2) = 100.0#
        CHData(4, 3, 1) = 2.385#
        CHData(4, 3, 2) = 100.0#
        CHData(5, 3, 1) = 2.623#
        CHData(5, 3, 2) = 98.375#
        CHData(6, 3, 1) = 2.81#
        CHData(6, 3, 2) = 96.9125#
        CHData(7, 3, 1) = 2.976#
        CHData(7, 3, 2) = 94.8#
        CHData(8, 3, 1) = 3.14#
        CHData(8, 3, 2) = 92.2#
        CHData(9, 3, 1) = 3.27#
        CHData(9, 3, 2) = 88.625#
        CHData(10, 3, 1) = 3.38#
        CHData(10, 3, 2) = 84.075#
        CHData(11, 3, 1) = 3.48#
        CHData(11, 3, 2) = 78.7125#
        CHData(12, 3, 1) = 3.55#
        CHData(12, 3, 2) = 74.975#
        CHData(13, 3, 1) = 3.64#
        CHData(13, 3, 2) = 68.8#
        CHData(1, 4, 1) = 2.19#
        CHData(1, 4, 2) = 100.0#
        CHData(2, 4, 1) = 2.32#
        CHData(2, 4, 2) = 99.1#
        CHData(3, 4, 1) = 2.43#
        CHData(3, 4, 2) = 98.3#
        CHData(4, 4, 1) = 2.58#
        CHData(4, 4, 2) = 97.5#
        CHData(5, 4, 1) = 2.7#
        CHData(5, 4, 2) = 96.0#
        CHData(6, 4, 1) = 2.82#
        CHData(6, 4, 2) = 95.0#
        CHData(7, 4, 1) = 2.92#
        CHData(7, 4, 2) = 93.4#
        CHData(8, 4, 1) = 3.03#
        CHData(8, 4, 2) = 91.3#
        CHData(9, 4, 1) = 3.13#
        CHData(9, 4, 2) = 89.3#
        CHData(10, 4, 1) = 3.24#
        CHData(10, 4, 2) = 86.4#
        CHData(11, 4, 1) = 3.33#
        CHData(11, 4, 2) = 82.3#
        CHData(12, 4, 1) = 3.48#
        CHData(12, 4, 2) = 74.3#
        CHData(13, 4, 1) = 3.63#
        CHData(13, 4, 2) = 64.3#

        CEData(1, 1) = 2.0#
        CEData(1, 2) = 100.0#
        CEData(2, 1) = 2.176#
        CEData(2, 2) = 99.0#
        CEData(3, 1) = 2.301#
        CEData(3, 2) = 97.5#
        CEData(4, 1) = 2.477#
        CEData(4, 2) = 94.1#
        CEData(5, 1) = 2.602#
        CEData(5, 2) = 90.2#
        CEData(6, 1) = 2.699#
        CEData(6, 2) = 87.2#
        CEData(7, 1) = 2.778#
        CEData(7, 2) = 83.4#
        CEData(8, 1) = 2.903#
        CEData(8, 2) = 77.9#
        CEData(9, 1) = 3.0#
        CEData(9, 2) = 72.5#
        CEData(10, 1) = 3.176#
        CEData(10, 2) = 60.0#
        CEData(11, 1) = 3.301#
        CEData(11, 2) = 48.5#
        CEData(12, 1) = 3.477#
        CEData(12, 2) = 28.8#

    End Sub


    Function GetCE(ByRef ViscousFlow As Single) As Single
        Dim i, p As Integer
        Dim log10Q As Single
        Dim HighPoint, LowPoint As Integer
        ' Zero flow returns 1 before the log is taken.
        If (ViscousFlow = 0) Then
            GetCE = 1
        Else
            log10Q = log10(ViscousFlow)
            ' HighPoint is the first row whose column 1 exceeds log10Q. A log below the first
            ' row's 2.0, a flow under 100, returns 100 directly.
            For i = 1 To NumCEData
                If (log10Q < CEData(i, 1)) Then Exit For
            Next i
            HighPoint = i
            If (HighPoint = 1) Then
                GetCE = 100.0#
            Else
                ' Otherwise the two rows around the value are used, and past the last row the
                ' final two rows are extended. Example: flow 200 (log 2.30103) passes row 3
                ' (2.301) and stops at row 4, so rows 3 and 4 are used.
                If (HighPoint <= 2) Then
                    LowPoint = 1
                    p = 2
                ElseIf (HighPoint >= NumCEData) Then
                    LowPoint = NumCEData - 1
                    p = NumCEData
                Else
                    LowPoint = HighPoint - 1
                    p = HighPoint
                End If
                GetCE = Interpolate_Y(log10Q, CEData(LowPoint, 1), CEData(p, 1), CEData(LowPoint, 2), CEData(p, 2))
            End If
        End If
    End Function

    Function GetSteadyStatePumpCurveText(ByRef Index As Integer) As String
    End Function

    Function GetPumpFourQuadText(ByRef Index As Integer) As String
    End Function

    Function GetPumpModelText(ByRef Index As Integer) As String
    End Function

    Function GetPumpRawDataIndex(ByRef DataType As Integer, ByRef TransientModel As Integer, ByRef TransientType As Integer) As Integer
    End Function

    Function PumpConfigurationHeadDataAreSame(ByRef JctIndexPump1 As Integer, _
    ByRef JctIndexPump2 As Integer, ByRef mdotOperation As Double, _
    Optional ByRef NumPointsToCheck As Integer = 12) As Boolean
        ' Determines, for a range of flow points, whether or not the head data for two junction numbers pumps are same.
        ' Returns true if they are the same. Returns false if they are not.
        Dim HP1 As Double, HP2 As Double
        Dim mdot As Double, i As Integer
        ' Starts True and turns False at the first flow where the two values fail the
        ' NearRealNumbers test at 0.999. A NumPointsToCheck of 0 or less checks nothing and
        ' returns True.
        PumpConfigurationHeadDataAreSame = True
        For i = 1 To NumPointsToCheck
            ' Flows step evenly up to 120% of mdotOperation: with 12 points and mdotOperation 10
            ' they run 1, 2, ..., 12.
            mdot = mdotOperation * 1.2 * i / NumPointsToCheck ' Check 120% operating flow.
            HP1 = CompressorDP(JctIndexPump1, mdot) ' SHOULD BE = DP for pumps, head for fans.
            HP2 = CompressorDP(JctIndexPump2, mdot)  ' SHOULD BE = DP for pumps, head for fans.
            If NearRealNumbers(HP1, HP2, 0.999) = False Then
                PumpConfigurationHeadDataAreSame = False
                Exit For
            End If
        Next i
    End Function
    Function PumpConfigurationEfficiencyDataAreSame(ByRef JctIndexPump1 As Integer, _
    ByRef JctIndexPump2 As Integer, ByRef mdotOperation As Double, _
    Optional ByRef NumPointsToCheck As Integer = 12) As Boolean
        ' Determines, for a range of flow points, whether or not the efficiency data for two junction numbers pumps are same.
        ' Returns true if they are the same. Returns false if they are not.
        ' For now, we always assume that efficiency data are same.
        PumpConfigurationEfficiencyDataAreSame = True
    End Function
End Module
