' Stand-in for the optimiser DLLs: the continuous search behind DOT, ALLDOT, ALLDOTC and OPTIM (a bounded compass search).
Option Strict On
Option Explicit On

''' <summary>
''' A bounded compass (pattern) search driven by reverse communication, on the objective plus a
''' quadratic penalty on the violated constraints (satisfied at or below zero). Each design
''' variable is stepped up and down from the best point so far; a step that lowers the penalised
''' objective is kept; after a sweep with no gain every step is halved. When all steps are below
''' their limit while a constraint is still violated, the penalty is made 100 times heavier and the
''' steps reopened; otherwise, or when the evaluation budget is spent, the search ends. It needs no
''' gradients, so it never asks for them. The method number the caller passes does not change it.
''' </summary>
Friend Class CompassSearch

    Private NumVariables As Integer
    Private LowerBound() As Double
    Private UpperBound() As Double
    Private BaseX() As Double
    Private BaseG() As Double
    Private BaseF As Double
    Private BaseViolation As Double
    Private TrialX() As Double
    Private StepSize() As Double
    Private MinStep() As Double
    Private Direction As Integer
    Private Improved As Boolean
    Private AwaitingBase As Boolean
    Private Evaluations As Integer
    Private MaxEvaluations As Integer
    Private Penalty As Double
    Private Const MaxPenalty As Double = 1.0E+12

    ''' <summary>The one search under way; the DLLs kept a single run's state too.</summary>
    Friend Shared Current As New CompassSearch

    ''' <summary>Starts a run from X (clamped to the bounds) and leaves X as the first point to evaluate.</summary>
    Friend Sub Start(ByVal NDV As Integer, ByRef X As Double, ByRef XL As Double, ByRef XU As Double)
        NumVariables = NDV
        LowerBound = ReadArray(XL, NDV)
        UpperBound = ReadArray(XU, NDV)
        BaseX = ReadArray(X, NDV)
        ReDim StepSize(NDV - 1)
        ReDim MinStep(NDV - 1)
        For i As Integer = 0 To NDV - 1
            BaseX(i) = Clamp(i, BaseX(i))
            Dim Range As Double = UpperBound(i) - LowerBound(i)
            If Range > 0 AndAlso Range < 1.0E+20 Then
                StepSize(i) = 0.1 * Range
                MinStep(i) = 0.0001 * Range
            Else
                Dim Scale As Double = Math.Max(Math.Abs(BaseX(i)), 1.0)
                StepSize(i) = 0.1 * Scale
                MinStep(i) = 0.000001 * Scale
            End If
        Next
        TrialX = CType(BaseX.Clone(), Double())
        WriteArray(X, TrialX)
        AwaitingBase = True
        Penalty = 10
        Evaluations = 0
        MaxEvaluations = 100 * (NDV + 1)
        DotOutput.WriteLine("Compass search: " & NDV & " design variables, at most " & MaxEvaluations & " evaluations")
    End Sub

    ''' <summary>
    ''' Takes the objective and constraints the caller found at the point last handed out. Returns
    ''' True with X set to the next point to evaluate, or False when the search is done, with X,
    ''' Obj and G set to the best point found.
    ''' </summary>
    Friend Function Advance(ByRef X As Double, ByRef Obj As Double, ByRef G As Double, ByVal NCON As Integer) As Boolean
        Dim Constraints() As Double = ReadArray(G, NCON)
        Dim F As Double = Obj
        Dim V As Double = Violation(Constraints)
        Evaluations += 1

        If AwaitingBase Then
            AwaitingBase = False
            SetBase(TrialX, F, V, Constraints)
            Direction = 0
            Improved = False
        ElseIf Merit(F, Constraints) < Merit(BaseF, BaseG) Then
            SetBase(TrialX, F, V, Constraints)
            Improved = True
        End If

        If Evaluations < MaxEvaluations Then
            Do
                If Direction >= 2 * NumVariables Then
                    If Not Improved Then
                        Dim AllSmall As Boolean = True
                        For i As Integer = 0 To NumVariables - 1
                            StepSize(i) /= 2
                            If StepSize(i) >= MinStep(i) Then AllSmall = False
                        Next
                        If AllSmall Then
                            If BaseViolation <= 0.000001 OrElse Penalty >= MaxPenalty Then Exit Do
                            Penalty *= 100
                            For i As Integer = 0 To NumVariables - 1
                                StepSize(i) = 100 * MinStep(i)
                            Next
                            DotOutput.WriteLine("Constraint still violated: penalty raised to " & Penalty.ToString())
                        End If
                    End If
                    Direction = 0
                    Improved = False
                End If
                Dim Index As Integer = Direction \ 2
                Dim Delta As Double = If(Direction Mod 2 = 0, StepSize(Index), -StepSize(Index))
                Direction += 1
                Dim Value As Double = Clamp(Index, BaseX(Index) + Delta)
                If Value <> BaseX(Index) Then
                    TrialX = CType(BaseX.Clone(), Double())
                    TrialX(Index) = Value
                    WriteArray(X, TrialX)
                    Return True
                End If
            Loop
        End If

        ' Done: hand back the best point and its values.
        WriteArray(X, BaseX)
        Obj = BaseF
        WriteArray(G, BaseG)
        DotOutput.WriteLine("Compass search finished after " & Evaluations & " evaluations: objective " & Obj.ToString() & ", largest constraint violation " & BaseViolation.ToString())
        Return False
    End Function

    ''' <summary>The objective plus Penalty times the sum of squared constraint violations.</summary>
    Private Function Merit(ByVal F As Double, ByVal Constraints() As Double) As Double
        Dim Sum As Double = 0
        For Each Value As Double In Constraints
            If Value > 0 Then Sum += Value * Value
        Next
        Return F + Penalty * Sum
    End Function

    Private Sub SetBase(ByVal Point() As Double, ByVal F As Double, ByVal V As Double, ByVal Constraints() As Double)
        BaseX = CType(Point.Clone(), Double())
        BaseF = F
        BaseViolation = V
        BaseG = Constraints
        DotOutput.WriteLine("Evaluation " & Evaluations & ": objective " & F.ToString() & ", largest constraint violation " & V.ToString())
    End Sub

    Private Function Clamp(ByVal Index As Integer, ByVal Value As Double) As Double
        If Value < LowerBound(Index) Then Return LowerBound(Index)
        If Value > UpperBound(Index) Then Return UpperBound(Index)
        Return Value
    End Function

    ''' <summary>
    ''' One step of a reverse-communication run, as DOT, ALLDOT, ALLDOTC and OPTIM take it: Info 0
    ''' starts a run, and on return Info 1 asks for the objective and constraints at X, Info 0 says
    ''' the run is over. IPRM(19) (counted from the IPRM(1) handed over) is 0 when an evaluation is
    ''' asked for and -1 when not; IPRM(18), the error code, is 0. The objective is always
    ''' minimised: the program hands it over already signed for that (its objective update negates
    ''' it for a maximisation), so the routines' MinMax is not applied a second time.
    ''' </summary>
    Friend Shared Sub RunStep(ByRef Info As Integer, ByVal NDV As Integer, ByVal NCON As Integer, ByRef X As Double, ByRef XL As Double, ByRef XU As Double, ByRef Obj As Double, ByRef G As Double, ByRef IPRM As Integer)
        SetAt(IPRM, 17, 0)
        If NDV <= 0 Then
            Info = 0
            SetAt(IPRM, 18, -1)
            Return
        End If
        If Info = 0 Then
            Current.Start(NDV, X, XL, XU)
            Info = 1
            SetAt(IPRM, 18, 0)
        ElseIf Current.Advance(X, Obj, G, NCON) Then
            Info = 1
            SetAt(IPRM, 18, 0)
        Else
            Info = 0
            SetAt(IPRM, 18, -1)
        End If
    End Sub

End Class
