' Stand-in for the optimiser DLL DOCDiscr.dll (DOC, the discrete design step): every design of the discrete candidates when the caller's branch and bound store holds them, else a neighbour search.
Option Strict On
Option Explicit On

''' <summary>
''' DOC as the optimisation module calls it. Arrays come in as their first element ByRef,
''' one-based arrays from the caller.
''' </summary>
Public Module DocDiscrDll

    Private Search As DiscreteSearch

    ''' <summary>
    ''' One step of the discrete search by reverse communication: IGOTO 0 starts from the continuous
    ''' optimum XZRO, each discrete variable on its nearest candidate; on return IGOTO 1 asks for Obj
    ''' and G at X, IGOTO 0 says the search is over with X, Obj, G and FBST at the best design.
    ''' IDISCR(i) and IDISCR(i + NDV) give the first and last 1-based place in DISCRT of variable
    ''' i's candidates (IDISCR(i) = 0 keeps the variable at its XZRO value). XBND, NRXBND rows by
    ''' NCXBND columns, is the caller's branch and bound store: when the candidates make no more
    ''' designs than it has columns, every design is tried. IPRM(19) is 0 when an evaluation is
    ''' asked for and -1 when not. The other arguments are not used.
    ''' </summary>
    Public Sub DOC(ByRef IGOTO As Integer, ByRef IPRINT As Integer, ByRef X As Double, ByRef XZRO As Double, ByRef XL As Double, ByRef XU As Double, ByRef NDV As Integer, ByRef NCON As Integer, ByRef FZRO As Double, ByRef GZRO As Double, ByRef IDISCR As Integer, ByRef DISCRT As Double, ByRef XBND As Double, ByRef NRXBND As Integer, ByRef NCXBND As Integer, ByRef BX As Double, ByRef IBX As Integer, ByRef BXL As Double, ByRef BXU As Double, ByRef XBST As Double, ByRef WK As Double, ByRef NRWK As Integer, ByRef IWK As Integer, ByRef NRIWK As Integer, ByRef G As Double, ByRef RPRM As Double, ByRef IPRM As Integer, ByRef Obj As Double, ByRef NDVT As Integer, ByRef IFIL As Integer, ByRef IPRDOC As Integer, ByRef II As Integer, ByRef JJ As Integer, ByRef j As Integer, ByRef k As Integer, ByRef FBST As Double, ByRef CTSAV As Double, ByRef ICYC As Integer, ByRef NSEP As Integer, ByRef NOPT As Integer, ByRef FBST1 As Double, ByRef IFATHM As Integer, ByRef icount As Integer, ByRef NODES1 As Integer, ByRef NODEST As Integer, ByRef NODE1 As Integer, ByRef NODE2 As Integer, ByRef N1 As Integer)
        If NDV <= 0 Then
            IGOTO = 0
            SetAt(IPRM, 18, -1)
            Return
        End If
        If IGOTO = 0 OrElse Search Is Nothing Then
            Search = New DiscreteSearch(NDV, XZRO, XL, XU, IDISCR, DISCRT, NCXBND)
            Search.WriteTrial(X)
            IGOTO = 1
            SetAt(IPRM, 18, 0)
        ElseIf Search.Advance(X, Obj, G, NCON) Then
            IGOTO = 1
            SetAt(IPRM, 18, 0)
        Else
            FBST = Obj
            IGOTO = 0
            SetAt(IPRM, 18, -1)
        End If
    End Sub

End Module

''' <summary>
''' Search over discrete candidates, a design being better for less constraint violation first,
''' then a lower objective. When the candidates make no more designs than MaxDesigns, every one is
''' tried after the start design (the branch and bound tree in full), so the best is found.
''' Otherwise a neighbour search: from the start design, each discrete variable is moved one
''' candidate up and one down in turn and a better design is kept; it ends after a full sweep with
''' no gain, or when the evaluation budget is spent.
''' </summary>
Friend Class DiscreteSearch

    Private ReadOnly NumVariables As Integer
    Private ReadOnly Candidates()() As Double
    Private ReadOnly BaseX() As Double
    Private ReadOnly BaseChoice() As Integer
    Private TrialX() As Double
    Private TrialChoice() As Integer
    Private BaseF As Double
    Private BaseViolation As Double
    Private BaseG() As Double
    Private HaveBase As Boolean
    Private Direction As Integer
    Private MovesSinceGain As Integer
    Private Evaluations As Integer
    Private ReadOnly MaxEvaluations As Integer
    Private ReadOnly DesignCount As Long
    Private StartDesign As Long
    Private NextDesign As Long

    Friend Sub New(ByVal NDV As Integer, ByRef XZRO As Double, ByRef XL As Double, ByRef XU As Double, ByRef IDISCR As Integer, ByRef DISCRT As Double, ByVal MaxDesigns As Integer)
        NumVariables = NDV
        DesignCount = 1
        ReDim Candidates(NDV - 1)
        ReDim BaseX(NDV - 1)
        ReDim BaseChoice(NDV - 1)
        For i As Integer = 0 To NDV - 1
            BaseX(i) = GetAt(XZRO, i)
            Dim First As Integer = GetAt(IDISCR, i)
            Dim Last As Integer = GetAt(IDISCR, i + NDV)
            If First > 0 AndAlso Last >= First Then
                ' Candidates inside the bounds; all of them if none is.
                Dim Lower As Double = GetAt(XL, i)
                Dim Upper As Double = GetAt(XU, i)
                Dim Inside As New List(Of Double)
                Dim All As New List(Of Double)
                For Place As Integer = First To Last
                    Dim Value As Double = GetAt(DISCRT, Place - 1)
                    All.Add(Value)
                    If Value >= Lower AndAlso Value <= Upper Then Inside.Add(Value)
                Next
                Candidates(i) = If(Inside.Count > 0, Inside, All).ToArray()
                Array.Sort(Candidates(i))
                ' Start on the candidate nearest the continuous value.
                Dim Nearest As Integer = 0
                For c As Integer = 1 To Candidates(i).Length - 1
                    If Math.Abs(Candidates(i)(c) - BaseX(i)) < Math.Abs(Candidates(i)(Nearest) - BaseX(i)) Then Nearest = c
                Next
                BaseChoice(i) = Nearest
                BaseX(i) = Candidates(i)(Nearest)
                ' The start design's place in the order the designs are tried (variable 1 fastest).
                StartDesign += Nearest * DesignCount
                DesignCount = Math.Min(DesignCount * Candidates(i).Length, CLng(MaxDesigns) + 1)
            End If
        Next
        TrialX = CType(BaseX.Clone(), Double())
        TrialChoice = CType(BaseChoice.Clone(), Integer())
        MaxEvaluations = 100 * (NDV + 1)
        If DesignCount > MaxDesigns Then DesignCount = 0
        DotOutput.WriteLine(If(DesignCount > 0, "Discrete search of all " & DesignCount & " designs: ", "Discrete neighbour search: ") & NDV & " design variables")
    End Sub

    Friend Sub WriteTrial(ByRef X As Double)
        WriteArray(X, TrialX)
    End Sub

    ''' <summary>
    ''' Takes the values at the design last handed out; returns True with X set to the next design
    ''' to evaluate, or False with X, Obj and G at the best design.
    ''' </summary>
    Friend Function Advance(ByRef X As Double, ByRef Obj As Double, ByRef G As Double, ByVal NCON As Integer) As Boolean
        Dim Constraints() As Double = ReadArray(G, NCON)
        Dim V As Double = Violation(Constraints)
        Evaluations += 1
        If Not HaveBase OrElse IsBetter(Obj, V, BaseF, BaseViolation) Then
            HaveBase = True
            Array.Copy(TrialX, BaseX, NumVariables)
            Array.Copy(TrialChoice, BaseChoice, NumVariables)
            BaseF = Obj
            BaseViolation = V
            BaseG = Constraints
            MovesSinceGain = 0
            DotOutput.WriteLine("Evaluation " & Evaluations & ": objective " & Obj.ToString() & ", largest constraint violation " & V.ToString())
        End If

        ' Next design of them all, the start design skipped.
        Do While NextDesign < DesignCount
            Dim Place As Long = NextDesign
            NextDesign += 1
            If Place = StartDesign Then Continue Do
            For i As Integer = 0 To NumVariables - 1
                If Candidates(i) IsNot Nothing Then
                    TrialChoice(i) = CInt(Place Mod Candidates(i).Length)
                    TrialX(i) = Candidates(i)(TrialChoice(i))
                    Place \= Candidates(i).Length
                End If
            Next
            WriteArray(X, TrialX)
            Return True
        Loop

        ' Next neighbour: variable Direction \ 2, one candidate up (even) or down (odd).
        Do While DesignCount = 0 AndAlso Evaluations < MaxEvaluations AndAlso MovesSinceGain < 2 * NumVariables
            Dim Index As Integer = Direction \ 2
            Dim Move As Integer = If(Direction Mod 2 = 0, 1, -1)
            Direction = (Direction + 1) Mod (2 * NumVariables)
            MovesSinceGain += 1
            If Candidates(Index) IsNot Nothing Then
                Dim Choice As Integer = BaseChoice(Index) + Move
                If Choice >= 0 AndAlso Choice < Candidates(Index).Length Then
                    TrialX = CType(BaseX.Clone(), Double())
                    TrialChoice = CType(BaseChoice.Clone(), Integer())
                    TrialChoice(Index) = Choice
                    TrialX(Index) = Candidates(Index)(Choice)
                    WriteArray(X, TrialX)
                    Return True
                End If
            End If
        Loop

        WriteArray(X, BaseX)
        Obj = BaseF
        WriteArray(G, BaseG)
        DotOutput.WriteLine("Discrete search finished after " & Evaluations & " evaluations: objective " & Obj.ToString())
        Return False
    End Function

End Class
