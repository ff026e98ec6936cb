' Stand-in for the optimiser DLL opt.dll (OPTIM, ALLDOTC, DOT510; its DOT003 is in VisualDoc.vb).
Option Strict On
Option Explicit On

''' <summary>
''' The opt.dll routines the optimisation module calls, with the same names and parameters.
''' Arrays come in as their first element ByRef, one-based arrays from the caller.
''' </summary>
Public Module OptDll

    ''' <summary>
    ''' Continuous optimisation step (reverse communication; see CompassSearch.RunStep). The integer
    ''' parameters come packed: pnIntParam(1) the number of design variables, (2) of constraints;
    ''' the others (method, MinMax, work sizes, print level) do not change the search.
    ''' </summary>
    Public Sub OPTIM(ByRef pnInfo As Integer, ByRef pnIntParam As Integer, ByRef pdDV As Double, ByRef pdLB As Double, ByRef pdUB As Double, ByRef pdCons As Double, ByRef pdRPRM As Double, ByRef pnIPRM As Integer, ByRef pdWork As Double, ByRef pnIWork As Integer, ByRef pdObj As Double)
        Dim NDV As Integer = GetAt(pnIntParam, 0)
        Dim NCON As Integer = GetAt(pnIntParam, 1)
        CompassSearch.RunStep(pnInfo, NDV, NCON, pdDV, pdLB, pdUB, pdObj, pdCons, pnIPRM)
    End Sub

    ''' <summary>Continuous optimisation step (reverse communication; see CompassSearch.RunStep). The discrete tables are not used.</summary>
    Public Sub ALLDOTC(ByRef Info As Integer, ByRef Method1 As Integer, ByRef IPRINT As Integer, ByRef NDV As Integer, ByRef NCON As Integer, ByRef X As Double, ByRef XL As Double, ByRef XU As Double, ByRef Obj As Double, ByRef MinMax As Integer, ByRef G As Double, ByRef RPRM As Double, ByRef IPRM As Integer, ByRef WK As Double, ByRef NRWK As Integer, ByRef IWK As Integer, ByRef NRIWK As Integer, ByRef DISCRT As Double, ByRef IDISCR As Integer)
        CompassSearch.RunStep(Info, NDV, NCON, X, XL, XU, Obj, G, IPRM)
    End Sub

    ''' <summary>Work array sizes, as DOTSTR gives them.</summary>
    Public Sub DOT510(ByRef NDV As Integer, ByRef NCON As Integer, ByRef Method1 As Integer, ByRef NRWK As Integer, ByRef NRWKMN As Integer, ByRef NRWKD As Integer, ByRef NRWMX As Integer, ByRef NRIWK As Integer, ByRef NSTORE As Integer, ByRef NGMAX As Integer, ByRef XL As Double, ByRef XU As Double, ByRef MAXINT As Integer, ByRef IERR As Integer)
        WorkArraySizes(NDV, NCON, NRWKMN, NRWKD, NRWMX, NRIWK, NSTORE, NGMAX, IERR)
        NRWK = NRWKD
    End Sub

End Module
