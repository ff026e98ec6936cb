' Stand-in for the optimiser DLL visualdoc.dll (ALLDOT, DOT, DOTSTR, DOT003, RedirectDOTOut, CloseDOTOut), with opt.dll's DOT003 beside it.
Option Strict On
Option Explicit On

''' <summary>
''' The visualdoc.dll routines the optimisation module calls, with the same names and parameters.
''' Arrays come in as their first element ByRef, zero-based copies from the caller.
''' </summary>
Public Module VisualDocDll

    ''' <summary>Continuous optimisation step (reverse communication; see CompassSearch.RunStep). The discrete tables are not used.</summary>
    Public Sub ALLDOT(ByRef Info As Integer, ByRef Method1 As Integer, ByRef IPRINT As Integer, ByRef NDV As Integer, ByRef NCON As Integer, ByRef X As Double, ByRef XL As Double, ByRef XU As Double, ByRef Obj As Double, ByRef MinMax As Integer, ByRef G As Double, ByRef RPRM As Double, ByRef IPRM As Integer, ByRef WK As Double, ByRef NRWK As Integer, ByRef IWK As Integer, ByRef NRIWK As Integer, ByRef DISCRT As Double, ByRef IDISCR As Integer)
        CompassSearch.RunStep(Info, NDV, NCON, X, XL, XU, Obj, G, IPRM)
    End Sub

    ''' <summary>Continuous optimisation step (reverse communication; see CompassSearch.RunStep).</summary>
    Public Sub DOT(ByRef Info As Integer, ByRef Method1 As Integer, ByRef IPRINT As Integer, ByRef NDV As Integer, ByRef NCON As Integer, ByRef X As Double, ByRef XL As Double, ByRef XU As Double, ByRef Obj As Double, ByRef MinMax As Integer, ByRef G As Double, ByRef RPRM As Double, ByRef IPRM As Integer, ByRef WK As Double, ByRef NRWK As Integer, ByRef IWK As Integer, ByRef NRIWK As Integer)
        CompassSearch.RunStep(Info, NDV, NCON, X, XL, XU, Obj, G, IPRM)
    End Sub

    ''' <summary>
    ''' Work array sizes for a run: room for the gradient (NDV) and the gradients of every
    ''' constraint (NDV each) that DOT003 writes into WK, and an active-constraint list in IWK.
    ''' The search itself keeps its state outside these arrays.
    ''' </summary>
    Public Sub DOTSTR(ByRef NDV As Integer, ByRef NCON As Integer, ByRef Method1 As Integer, ByRef NRWK As Integer, ByRef NRWKMN As Integer, ByRef NRWKD As Integer, ByRef NRWMX As Integer, ByRef NRIWK As Integer, ByRef NSTORE As Integer, ByRef NGMAX As Integer, ByRef XL As Double, ByRef XU As Double, ByRef MAXINT As Integer, ByRef IERR As Integer, ByRef JPENLT As Integer)
        WorkArraySizes(NDV, NCON, NRWKMN, NRWKD, NRWMX, NRIWK, NSTORE, NGMAX, IERR)
        NRWK = NRWKD
    End Sub

    Friend Sub WorkArraySizes(ByVal NDV As Integer, ByVal NCON As Integer, ByRef NRWKMN As Integer, ByRef NRWKD As Integer, ByRef NRWMX As Integer, ByRef NRIWK As Integer, ByRef NSTORE As Integer, ByRef NGMAX As Integer, ByRef IERR As Integer)
        If NDV <= 0 OrElse NCON < 0 Then
            IERR = 1
            Return
        End If
        IERR = 0
        NGMAX = NCON
        NRWKMN = NDV * (NCON + 1) + 1
        NRWKD = NRWKMN
        NRWMX = NRWKMN
        NRIWK = NCON + 1
        NSTORE = 0
    End Sub

    ''' <summary>
    ''' Forward-difference gradients (visualdoc.dll argument order). See GradientStep.
    ''' </summary>
    Public Sub DOT003(ByRef Info As Integer, ByRef NDV As Integer, ByRef Obj As Double, ByRef X As Double, ByRef XL As Double, ByRef XU As Double, ByRef NCG As Integer, ByRef IC As Integer, ByRef G As Double, ByRef GSAV As Double, ByRef FDCH As Double, ByRef FDCHM As Double, ByRef IGRAD As Integer, ByRef DF As Double, ByRef A1 As Double, ByRef XSAV As Double, ByRef NXFD As Integer, ByRef OBJS As Double, ByRef DX As Double)
        GradientStep(Info, NDV, Obj, X, XL, XU, NCG, IC, G, GSAV, FDCH, FDCHM, DF, A1, XSAV, NXFD, OBJS, DX)
    End Sub

    ''' <summary>
    ''' Forward-difference gradients (opt.dll argument order). opt.dll's DOT003 sits here because one
    ''' name in two modules would be ambiguous at the call sites.
    ''' </summary>
    Public Sub DOT003(ByRef Info As Integer, ByRef Obj As Double, ByRef NDV As Integer, ByRef X As Double, ByRef XL As Double, ByRef XU As Double, ByRef NCG As Integer, ByRef IC As Integer, ByRef G As Double, ByRef GSAV As Double, ByRef FDCH As Double, ByRef FDCHM As Double, ByRef DF As Double, ByRef A1 As Double, ByRef XSAV As Double, ByRef NXFD As Integer, ByRef OBJS As Double, ByRef DX As Double, ByRef IGRAD As Integer, ByRef RPRM As Double)
        GradientStep(Info, NDV, Obj, X, XL, XU, NCG, IC, G, GSAV, FDCH, FDCHM, DF, A1, XSAV, NXFD, OBJS, DX)
    End Sub

    ''' <summary>
    ''' One step of a forward-difference gradient by reverse communication. Info 0 starts: the
    ''' caller's Obj (and GSAV, its constraints) are the values at X. Each return with Info 1 has one
    ''' design variable moved by DX (FDCH times its size, at least FDCHM, away from a bound) and
    ''' asks for Obj and G there; the next call stores DF(NXFD) and, for each of the NCG active
    ''' constraints listed in IC (1-based numbers), A(NXFD, j) = dG/dx in A1 (NDV rows per
    ''' constraint), and puts the variable back. After the last variable Info is 0, X and Obj are
    ''' the base values again and so are the active constraints in G. XSAV, NXFD, OBJS and DX carry
    ''' the progress between calls.
    ''' </summary>
    Private Sub GradientStep(ByRef Info As Integer, ByVal NDV As Integer, ByRef Obj As Double, ByRef X As Double, ByRef XL As Double, ByRef XU As Double, ByVal NCG As Integer, ByRef IC As Integer, ByRef G As Double, ByRef GSAV As Double, ByVal FDCH As Double, ByVal FDCHM As Double, ByRef DF As Double, ByRef A1 As Double, ByRef XSAV As Double, ByRef NXFD As Integer, ByRef OBJS As Double, ByRef DX As Double)
        If NDV <= 0 Then
            Info = 0
            Return
        End If
        If Info = 0 Then
            OBJS = Obj
            NXFD = 1
        Else
            Dim i As Integer = NXFD - 1
            SetAt(DF, i, (Obj - OBJS) / DX)
            For j As Integer = 0 To NCG - 1
                Dim Con As Integer = GetAt(IC, j) - 1
                SetAt(A1, i + j * NDV, (GetAt(G, Con) - GetAt(GSAV, Con)) / DX)
            Next
            SetAt(X, i, XSAV)
            NXFD += 1
            If NXFD > NDV Then
                Obj = OBJS
                For j As Integer = 0 To NCG - 1
                    Dim Con As Integer = GetAt(IC, j) - 1
                    SetAt(G, Con, GetAt(GSAV, Con))
                Next
                Info = 0
                Return
            End If
        End If
        ' Move the next variable.
        Dim k As Integer = NXFD - 1
        XSAV = GetAt(X, k)
        DX = Math.Max(Math.Abs(FDCH * XSAV), Math.Abs(FDCHM))
        If DX = 0 Then DX = 0.000001
        If XSAV + DX > GetAt(XU, k) AndAlso XSAV - DX >= GetAt(XL, k) Then DX = -DX
        SetAt(X, k, XSAV + DX)
        Info = 1
    End Sub

    ''' <summary>Sends the optimisers' progress report to the named file (appended to) until CloseDOTOut.</summary>
    Public Sub RedirectDOTOut(ByRef mystring As String)
        DotOutput.Open(mystring)
    End Sub

    Public Sub CloseDOTOut()
        DotOutput.Close()
    End Sub

End Module

''' <summary>The optimisers' progress report, written only while a file is open for it.</summary>
Friend Module DotOutput

    Private Writer As System.IO.StreamWriter

    Friend Sub Open(ByVal FileName As String)
        Close()
        Writer = New System.IO.StreamWriter(FileName, True)
    End Sub

    Friend Sub Close()
        If Writer IsNot Nothing Then
            Writer.Close()
            Writer = Nothing
        End If
    End Sub

    Friend Sub WriteLine(ByVal Text As String)
        If Writer IsNot Nothing Then
            Writer.WriteLine(Text)
            Writer.Flush()
        End If
    End Sub

End Module
