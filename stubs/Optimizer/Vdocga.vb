' Stand-in for the optimiser DLL VDOCGA.dll (vdocga, the genetic algorithm over discrete choices).
Option Strict On
Option Explicit On

''' <summary>
''' vdocga as the optimisation module calls it, once per generation. Arrays come in as their first
''' element ByRef, one-based arrays from the caller.
''' </summary>
Public Module VdocgaDll

    Private Population()() As Integer
    Private BestGenes() As Integer
    Private BestObjective As Double
    Private BestViolation As Double
    Private Generation As Integer
    Private Generator As Random

    ''' <summary>
    ''' A plain genetic algorithm. pIPRM(1) is the population size and pIPRM(2) the number of
    ''' generations (50 when not positive); gene i of a member is a 0-based choice below
    ''' pDvarMax(i). pnInfo 0 makes a random first population (fixed seed, so runs repeat) and sets
    ''' pnInfo 1: evaluate it. Each later call reads pObj(member) and pCon(constraint + (member - 1)
    ''' * NCON), keeps the best design so far (less constraint violation first, then the lower
    ''' objective), and breeds the next generation: the best design is kept, the others come from
    ''' two-member tournaments, uniform crossover and a 1/nDvar chance of a new random choice per
    ''' gene. After the last generation pnInfo is 2 and member 1 holds the best design.
    ''' pRPRM is not used.
    ''' </summary>
    Public Sub vdocga(ByRef pnInfo As Integer, ByVal nDvar As Integer, ByVal NCON As Integer, ByRef pIPRM As Integer, ByRef pRPRM As Double, ByRef pDvarMax As Integer, ByRef pObj As Double, ByRef pCon As Double, ByRef pDesign As Integer)
        Dim PopulationSize As Integer = GetAt(pIPRM, 0)
        Dim MaxGenerations As Integer = GetAt(pIPRM, 1)
        If MaxGenerations <= 0 Then MaxGenerations = 50
        If nDvar <= 0 OrElse PopulationSize <= 0 Then
            pnInfo = 2
            Return
        End If

        If pnInfo = 0 OrElse Population Is Nothing Then
            Generator = New Random(1)
            ReDim Population(PopulationSize - 1)
            For m As Integer = 0 To PopulationSize - 1
                ReDim Population(m)(nDvar - 1)
                For i As Integer = 0 To nDvar - 1
                    Population(m)(i) = Generator.Next(Math.Max(GetAt(pDvarMax, i), 1))
                Next
            Next
            BestGenes = Nothing
            Generation = 0
            WriteDesigns(pDesign, nDvar)
            pnInfo = 1
            Return
        End If

        ' Score the generation just evaluated.
        Dim Objectives(PopulationSize - 1) As Double
        Dim Violations(PopulationSize - 1) As Double
        For m As Integer = 0 To PopulationSize - 1
            Objectives(m) = GetAt(pObj, m)
            Dim Constraints(NCON - 1) As Double
            For c As Integer = 0 To NCON - 1
                Constraints(c) = GetAt(pCon, c + m * NCON)
            Next
            Violations(m) = Violation(Constraints)
            If BestGenes Is Nothing OrElse IsBetter(Objectives(m), Violations(m), BestObjective, BestViolation) Then
                BestGenes = CType(Population(m).Clone(), Integer())
                BestObjective = Objectives(m)
                BestViolation = Violations(m)
            End If
        Next
        Generation += 1
        DotOutput.WriteLine("Generation " & Generation & ": best objective " & BestObjective.ToString() & ", largest constraint violation " & BestViolation.ToString())

        If Generation >= MaxGenerations Then
            Population(0) = CType(BestGenes.Clone(), Integer())
            WriteDesigns(pDesign, nDvar)
            pnInfo = 2
            Return
        End If

        ' Breed the next generation.
        Dim NextPopulation(PopulationSize - 1)() As Integer
        NextPopulation(0) = CType(BestGenes.Clone(), Integer())
        For m As Integer = 1 To PopulationSize - 1
            Dim Parent1 As Integer = Tournament(Objectives, Violations)
            Dim Parent2 As Integer = Tournament(Objectives, Violations)
            Dim Child(nDvar - 1) As Integer
            For i As Integer = 0 To nDvar - 1
                Child(i) = If(Generator.Next(2) = 0, Population(Parent1)(i), Population(Parent2)(i))
                If Generator.NextDouble() < 1.0 / nDvar Then Child(i) = Generator.Next(Math.Max(GetAt(pDvarMax, i), 1))
            Next
            NextPopulation(m) = Child
        Next
        Population = NextPopulation
        WriteDesigns(pDesign, nDvar)
        pnInfo = 1
    End Sub

    Private Function Tournament(ByVal Objectives() As Double, ByVal Violations() As Double) As Integer
        Dim a As Integer = Generator.Next(Objectives.Length)
        Dim b As Integer = Generator.Next(Objectives.Length)
        Return If(IsBetter(Objectives(b), Violations(b), Objectives(a), Violations(a)), b, a)
    End Function

    ''' <summary>Member m's gene i goes to pDesign(i + (m - 1) * nDvar), 1-based.</summary>
    Private Sub WriteDesigns(ByRef pDesign As Integer, ByVal nDvar As Integer)
        For m As Integer = 0 To Population.Length - 1
            For i As Integer = 0 To nDvar - 1
                SetAt(pDesign, i + m * nDvar, Population(m)(i))
            Next
        Next
    End Sub

End Module
