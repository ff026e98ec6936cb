' Stand-in for the optimiser DLLs: the continuous search behind DOT, ALLDOT, ALLDOTC and OPTIM (a bounded pattern search).
Option Strict On
Option Explicit On

''' <summary>
''' A bounded pattern search (Hooke and Jeeves) driven by reverse communication. An exploration
''' steps each design variable in turn up, or else down, from the best point found so far in it,
''' keeping each step that reaches a better point. When an exploration ends better than the base
''' point, that end becomes the base and the search jumps on by the same move again (the pattern
''' move) and explores there, as long as this keeps gaining; when an exploration about the base
''' gains nothing, every step is halved. The search ends when all steps are below their limit or
''' the evaluation budget is spent. Points are ranked feasibility first (constraints are satisfied
''' at or below zero): a smaller violation is better, then a smaller objective, and between feasible
''' points of the same objective the one whose largest constraint lies further below zero (a goal
''' seek's band method, whose objective is the band's width alone, draws the goals in before it
''' narrows the band). It needs no gradients, so it never asks for them. The method number the
''' caller passes does not change it.
''' </summary>
Friend Class CompassSearch

    ''' <summary>A point with its objective and constraints.</summary>
    Private Class Point
        Friend X() As Double
        Friend F As Double
        Friend G() As Double
        Friend ReadOnly Property V As Double
            Get
                Return Violation(G)
            End Get
        End Property
    End Class

    Private NumVariables As Integer
    Private LowerBound() As Double
    Private UpperBound() As Double
    Private StepSize() As Double
    Private MinStep() As Double
    ''' <summary>The best point so far, and the best point of the exploration under way.</summary>
    Private Base, Center As Point
    ''' <summary>The point handed out for evaluation.</summary>
    Private TrialX() As Double
    ''' <summary>The variable being explored, and whether its downward step is being tried.</summary>
    Private ExploreIndex As Integer
    Private TryingDown As Boolean
    ''' <summary>True while the point handed out is a pattern move, whose exploration follows.</summary>
    Private AwaitingPattern As Boolean
    Private AwaitingBase As Boolean
    Private Evaluations As Integer
    Private MaxEvaluations As Integer

    ''' <summary>The one search under way; the DLLs kept a single run's state too.</summary>
    Friend Shared Current As New CompassSearch

    ''' <summary>Starts a run from X (clamped to the bounds) and leaves X as the first point to evaluate.</summary>
    Friend Sub Start(ByVal NDV As Integer, ByRef X As Double, ByRef XL As Double, ByRef XU As Double)
        NumVariables = NDV
        LowerBound = ReadArray(XL, NDV)
        UpperBound = ReadArray(XU, NDV)
        TrialX = ReadArray(X, NDV)
        ReDim StepSize(NDV - 1)
        ReDim MinStep(NDV - 1)
        For i As Integer = 0 To NDV - 1
            TrialX(i) = Clamp(i, TrialX(i))
            Dim Range As Double = UpperBound(i) - LowerBound(i)
            If Range > 0 AndAlso Range < 1.0E+20 Then
                StepSize(i) = 0.1 * Range
                MinStep(i) = 0.0001 * Range
            Else
                Dim Scale As Double = Math.Max(Math.Abs(TrialX(i)), 1.0)
                StepSize(i) = 0.1 * Scale
                MinStep(i) = 0.000001 * Scale
            End If
        Next
        WriteArray(X, TrialX)
        AwaitingBase = True
        AwaitingPattern = False
        Evaluations = 0
        MaxEvaluations = 500 * (NDV + 1)
        DotOutput.WriteLine("Pattern search: " & NDV & " design variables, at most " & MaxEvaluations & " evaluations")
    End Sub

    ''' <summary>
    ''' Takes the objective and constraints the caller found at the point last handed out. Returns
    ''' True with X set to the next point to evaluate, or False when the search is done, with X,
    ''' Obj and G set to the best point found.
    ''' </summary>
    Friend Function Advance(ByRef X As Double, ByRef Obj As Double, ByRef G As Double, ByVal NCON As Integer) As Boolean
        Dim Trial As New Point With {.X = CType(TrialX.Clone(), Double()), .F = Obj, .G = ReadArray(G, NCON)}
        Evaluations += 1

        If AwaitingBase Then
            AwaitingBase = False
            Base = Trial
            Report(Base)
            StartExploring(Base)
        ElseIf AwaitingPattern Then
            ' The exploration goes on from the pattern point, better or not.
            AwaitingPattern = False
            StartExploring(Trial)
        ElseIf IsBetter(Trial, Center) Then
            Center = Trial
            NextVariable()
        ElseIf Not TryingDown Then
            TryingDown = True
        Else
            NextVariable()
        End If

        Do While Evaluations < MaxEvaluations
            If ExploreIndex >= NumVariables Then
                If IsBetter(Center, Base) Then
                    ' Jump on by the move just made, from the new base.
                    Dim Pattern() As Double = CType(Center.X.Clone(), Double())
                    For i As Integer = 0 To NumVariables - 1
                        Pattern(i) = Clamp(i, 2 * Center.X(i) - Base.X(i))
                    Next
                    Base = Center
                    Report(Base)
                    AwaitingPattern = True
                    Return HandOut(X, Pattern)
                End If
                If Center IsNot Base Then
                    ' The exploration from a pattern point gained nothing: explore about the base.
                    StartExploring(Base)
                    Continue Do
                End If
                Dim AllSmall As Boolean = True
                For i As Integer = 0 To NumVariables - 1
                    StepSize(i) /= 2
                    If StepSize(i) >= MinStep(i) Then AllSmall = False
                Next
                If AllSmall Then Exit Do
                StartExploring(Base)
            End If
            Dim Value As Double = Clamp(ExploreIndex, Center.X(ExploreIndex) + If(TryingDown, -StepSize(ExploreIndex), StepSize(ExploreIndex)))
            If Value <> Center.X(ExploreIndex) Then
                Dim Moved() As Double = CType(Center.X.Clone(), Double())
                Moved(ExploreIndex) = Value
                Return HandOut(X, Moved)
            End If
            If TryingDown Then NextVariable() Else TryingDown = True
        Loop

        ' Done: hand back the best point and its values.
        WriteArray(X, Base.X)
        Obj = Base.F
        WriteArray(G, Base.G)
        DotOutput.WriteLine("Pattern search finished after " & Evaluations & " evaluations: objective " & Obj.ToString() & ", largest constraint violation " & Base.V.ToString())
        Return False
    End Function

    Private Sub StartExploring(ByVal From As Point)
        Center = From
        ExploreIndex = 0
        TryingDown = False
    End Sub

    Private Sub NextVariable()
        ExploreIndex += 1
        TryingDown = False
    End Sub

    Private Function HandOut(ByRef X As Double, ByVal Values() As Double) As Boolean
        TrialX = Values
        WriteArray(X, TrialX)
        Return True
    End Function

    ''' <summary>True when point A ranks above point B (see the class).</summary>
    Private Shared Function IsBetter(ByVal A As Point, ByVal B As Point) As Boolean
        If A.F = B.F AndAlso A.V <= FeasibleTolerance AndAlso B.V <= FeasibleTolerance AndAlso A.G.Length > 0 Then
            Return A.G.Max() < B.G.Max()
        End If
        Return ArrayAccess.IsBetter(A.F, A.V, B.F, B.V)
    End Function

    Private Sub Report(ByVal P As Point)
        DotOutput.WriteLine("Evaluation " & Evaluations & ": objective " & P.F.ToString() & ", largest constraint violation " & P.V.ToString())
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
