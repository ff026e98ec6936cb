' Stand-in for the optimiser DLLs: reaching the elements after the first one of an array passed ByRef, as the DLLs read and wrote them.
Option Strict On
Option Explicit On

Imports System.Runtime.CompilerServices

''' <summary>
''' The program passes each array as its first element ByRef (X(1), WK_Base0(0), ...), as it did to
''' the native routines. These helpers read and write the element Offset places after that one.
''' </summary>
Friend Module ArrayAccess

    Friend Function GetAt(ByRef First As Double, ByVal Offset As Integer) As Double
        Return Unsafe.Add(First, Offset)
    End Function

    Friend Sub SetAt(ByRef First As Double, ByVal Offset As Integer, ByVal Value As Double)
        Unsafe.Add(First, Offset) = Value
    End Sub

    Friend Function GetAt(ByRef First As Integer, ByVal Offset As Integer) As Integer
        Return Unsafe.Add(First, Offset)
    End Function

    Friend Sub SetAt(ByRef First As Integer, ByVal Offset As Integer, ByVal Value As Integer)
        Unsafe.Add(First, Offset) = Value
    End Sub

    Friend Function ReadArray(ByRef First As Double, ByVal Count As Integer) As Double()
        Dim Values(Math.Max(Count, 0) - 1) As Double
        For i As Integer = 0 To Count - 1
            Values(i) = GetAt(First, i)
        Next
        Return Values
    End Function

    Friend Sub WriteArray(ByRef First As Double, ByVal Values() As Double)
        For i As Integer = 0 To Values.Length - 1
            SetAt(First, i, Values(i))
        Next
    End Sub

    ''' <summary>
    ''' The largest constraint value above zero (constraints are satisfied at or below zero), 0 when
    ''' all are satisfied.
    ''' </summary>
    Friend Function Violation(ByVal G() As Double) As Double
        Dim MaxViolation As Double = 0
        For Each Value As Double In G
            If Value > MaxViolation Then MaxViolation = Value
        Next
        Return MaxViolation
    End Function

    Friend Const FeasibleTolerance As Double = 0.000001

    ''' <summary>
    ''' Feasibility first: a point with a smaller constraint violation is better; between two
    ''' feasible points (or two equally violating ones) the smaller objective is better.
    ''' </summary>
    Friend Function IsBetter(ByVal F1 As Double, ByVal Violation1 As Double, ByVal F2 As Double, ByVal Violation2 As Double) As Boolean
        If Violation1 <= FeasibleTolerance AndAlso Violation2 <= FeasibleTolerance Then Return F1 < F2
        If Violation1 < Violation2 Then Return True
        If Violation1 > Violation2 Then Return False
        Return F1 < F2
    End Function

End Module
