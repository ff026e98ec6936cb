Imports System.Math
Module GaussElimMod
    ''' <summary>
    ''' Only indexes 0 to 2 have text; any other value returns Nothing. Index is not changed despite
    ''' being ByRef.
    ''' </summary>
    Function GetMatrixMethodText(ByRef Index As Integer) As String
        Select Case Index
            Case 0
                GetMatrixMethodText = "Gaussian Elimination"
            Case 1
                GetMatrixMethodText = "Gaussian Elimination With Pivoting"
            Case 2
                GetMatrixMethodText = "LU Decomposition"
        End Select
    End Function
    Sub GaussElimStandard(ByRef Mtrx(,) As Double, ByRef Vctr() As Double, ByRef NEQNS As Integer)
        'solves a set of simultaneous equations written in matrix form by
        'Gaussian climination. Row operations are performed so that the coefficient
        'matrix gets converted to the unit matrix. The solution column is obtained
        'in the process.
        'Note: this routine doesn't work (routine aborts) when the matrix has a
        'zero in the current diagonal position. Some versions of Gaussian elimination
        'maneuver around this problem by interchanging rows. This version doesn't
        'have that capability. However, it has the advantage that rows don't need
        'to be interchanged to convert every row to a unit row. That operation is
        'automatic in this routine.

        'Matrix      square matrix contains coefficient matrix
        'Vctr        single column matrix containing known values
        'NEQNS       number of equations in the set (1 <= NEQNS <= 15)
        Const eps As Double = 0.00000000000001
        Dim qty As Double
        Dim JJ, II, KK As Integer

        ' Arrays are used from index 1 to NEQNS, and index 0 is ignored.
        For JJ = 1 To NEQNS
            For II = 1 To NEQNS
                If II <> JJ Then
                    ' Entries already within eps of zero are skipped and left in place. Later
                    ' passes start at column JJ + 1, so these entries are never read again.
                    If Abs(Mtrx(II, JJ)) > eps Then
                        ' Row JJ has not been normalized yet, so the factor divides by Mtrx(JJ,
                        ' JJ). No rows are interchanged, so this diagonal must be nonzero.
                        ' Example: rows (2, 1 | 3) and (4, 3 | 7) give qty = 2, and row 2 becomes
                        ' (0, 1 | 1). The finished solution is 1, 1.
                        qty = Mtrx(II, JJ) / Mtrx(JJ, JJ)
                        Vctr(II) = Vctr(II) - Vctr(JJ) * qty
                        ' Columns before JJ are skipped because the pivot row holds zero, or a
                        ' value within eps, there from earlier passes.
                        For KK = JJ + 1 To NEQNS
                            Mtrx(II, KK) = Mtrx(II, KK) - Mtrx(JJ, KK) * qty
                        Next KK
                        Mtrx(II, JJ) = 0
                    End If
                End If
            Next II
            ' Row JJ is normalized only after every other row has used it. The diagonal is set to
            ' 1 last because the lines above divide by it.
            Vctr(JJ) = Vctr(JJ) / Mtrx(JJ, JJ)
            For KK = JJ + 1 To NEQNS
                Mtrx(JJ, KK) = Mtrx(JJ, KK) / Mtrx(JJ, JJ)
            Next KK
            Mtrx(JJ, JJ) = 1.0
        Next JJ
    End Sub
    Sub GaussElimWithPivoting(ByRef Mtrx(,) As Double, ByRef Vctr() As Double, ByRef NEQNS As Integer)
        'solves a set of simultaneous equations written in matrix form by
        'Gaussian climination. Matrix is solved for unknowns by row operations
        'until coefficient matrix has been reduced to triangular form.
        'Then the Vector Colum (of known values) gets solved through back
        'substitution, storing the final values for the unknowns in the Vector
        'Column position, in order to preserve space.
        'Note: this routine is better than "GaussElimStandard" and it gets the
        '      same answer.

        'NOTATION:

        'Matrix      square matrix contains coefficient matrix
        'Vctr        single column matrix containing known values
        'NEQNS       number of equations in the set (1 <= NEQNS <= 15)

        'SYMBOLS:

        'S           Vector of scaling factors
        'vctr2       vector containing the values of the unknowns
        'Order       vector containing the pivotal order of the rows in
        '            coeff Matrix
        'pivot       the subscript current pivot

        Dim S(NEQNS), vctr2(NEQNS) As Double
        Dim Order(NEQNS) As Integer
        Dim jj As Integer
        OrderGE(S, Order, Mtrx, NEQNS)
        Elim(S, Vctr, Mtrx, Order, NEQNS)
        SubstGE(Vctr, vctr2, Mtrx, Order, NEQNS)
        ' Copies the solution back so Vctr holds the unknowns in column order. Elimination has
        ' overwritten Mtrx and the known values.
        For jj = 1 To NEQNS
            Vctr(jj) = vctr2(jj)
        Next jj
    End Sub
    Private Sub OrderGE(ByRef S() As Double, ByRef Order() As Integer, ByRef Mtrx(,) As Double, ByRef NEQNS As Integer)
        'initilizes the Order vector and finds the scaling factor
        'NOTE: there is a slight difference between the subroutine suggested in
        '      the Princeton text and the one presented in this source code.
        'ARGUMENTS:
        'S        real vector containing scaling factors
        'Order=row-order integer (ranking) vector

        Dim i, j As Integer
        For i = 1 To NEQNS
            Order(i) = i
            ' S is computed once from the starting matrix and is not refreshed as elimination
            ' changes the rows.
            S(i) = Abs(Mtrx(i, 1))

            For j = 2 To NEQNS
                If Abs(Mtrx(i, j)) > S(i) Then
                    S(i) = Abs(Mtrx(i, j))
                End If
            Next j
        Next i
    End Sub
    Private Sub pivotGE(ByRef S() As Double, ByRef Mtrx(,) As Double, ByRef Order() As Integer, ByRef NEQNS As Integer, ByRef j As Integer)
        'finds the correct pivot for partial pivoting
        'ARGUMENTS:
        'S            vector containing scaling factors
        'Mtrx         matrix
        'Order        row order vector
        'NEQNS       dimension of matrix
        'j            present column

        Dim ratio, bigratio As Double
        Dim i, p, jhold As Integer

        'initialize
        p = j
        ' This is scaled partial pivoting: each entry is divided by the largest magnitude in its
        ' row. Example: entry 2 in a row with scale 10 gives 0.2, while entry 1 in a row with
        ' scale 1 gives 1, so the second row wins. A row of all zeros gives S = 0, so every row
        ' needs a nonzero entry.
        bigratio = Abs(Mtrx(Order(j), j) / S(Order(j)))

        For i = j + 1 To NEQNS
            ratio = Abs(Mtrx(Order(i), j) / S(Order(i)))
            ' The strict comparison keeps the earlier row on ties.
            If ratio > bigratio Then
                bigratio = ratio
                'save subscript p of the row having the
                'largest ratio
                p = i
            End If
        Next i

        'interchange Order(p) and Order(j)
        jhold = Order(p)
        ' Only Order is swapped. Mtrx and Vctr rows never move, so all later access goes through
        ' Order.
        Order(p) = Order(j)
        Order(j) = jhold
    End Sub
    Private Sub SubstGE(ByRef Vctr() As Double, ByRef vctr2() As Double, ByRef Mtrx(,) As Double, ByRef Order() As Integer, ByRef NEQNS As Integer)
        'conducts the backward pass of the back-substitution algorithm
        'the solution is returned in vector vctr2
        'ARGUMENTS
        'Vctr        right-hand column
        'vctr2        the solution vector
        'Order       row-pivoting order vector
        'NEQNS      the dimension of matrix, Mtrx

        Dim J, k As Integer
        Dim sum As Double

        'initialize solution vector
        vctr2(NEQNS) = Vctr(Order(NEQNS)) / Mtrx(Order(NEQNS), NEQNS)
        'begin baxk-substitution process
        For J = NEQNS - 1 To 1 Step -1
            sum = 0.0
            For k = J + 1 To NEQNS
                sum = sum + Mtrx(Order(J), k) * vctr2(k)
            Next k
            vctr2(J) = (Vctr(Order(J)) - sum) / Mtrx(Order(J), J)
        Next J
    End Sub
    Private Sub Elim(ByRef S() As Double, ByRef Vctr() As Double, ByRef Mtrx(,) As Double, ByRef Order() As Integer, ByRef NEQNS As Integer)
        'eliminates coefficients below diagonal in coeff matrix
        'ARGUMENTS
        'S        vector containing scaling factors
        'Mtrx     coefficient matrix
        'Vctr     column matrix
        'Order    vector containing the row-order of work matrix
        'NEQNS   dimension of the matrix

        Const eps As Double = 0.00000000000001
        Dim J, i, p As Integer
        Dim ratio As Double

        ' The last column needs no pivot search because only one row remains.
        For J = 1 To NEQNS - 1
            'choose the correct pivot for partial pivoting
            pivotGE(S, Mtrx, Order, NEQNS, J)
            'eliminate the Mtrx coefficients to form an upper
            'triangular matrix
            For i = J + 1 To NEQNS
                ' Entries below the pivot are not set to zero. SubstGE reads only the diagonal and
                ' the columns to its right, so these stale values are never used.
                If Abs(Mtrx(Order(i), J)) > eps Then
                    ratio = Mtrx(Order(i), J) / Mtrx(Order(J), J)
                    For p = J + 1 To NEQNS
                        Mtrx(Order(i), p) = Mtrx(Order(i), p) - ratio * Mtrx(Order(J), p)
                    Next p
                    'adjust right column B as well.
                    Vctr(Order(i)) = Vctr(Order(i)) - ratio * Vctr(Order(J))
                End If
            Next i
        Next J
    End Sub
    Private Sub GaussSeidel(ByRef Mtrx(,) As Double, ByRef Vctr() As Double, ByRef NEQNS As Integer)
        'solves a set of simultaneous equations (and returns vector unknowns in Vctr).
        'This routine makes a column matrix 'VctrK', which gets solved for as unknowns in Vctr.
        'Matrix      square matrix contains coefficient matrix
        'Vctr        single column matrix containing known values
        'NEQNS       number of equations in the set (1 <= NEQNS <= 15)
        'The variable names in this routine are taken from Applied Numerical Methods with Matlab,
        'Steven C. Chapra.
        Dim VctrK(NEQNS) As Double
        Dim Flag As Integer
        Dim MaxIt, iter, i, j As Integer
        Dim Eold, Ea, e, x, Relax, sum As Double
        MaxIt = 10000 'max number of iterations allowed
        e = 0.00001
        Relax = COMPDATA.SolutionData.GSRelax
        ' Each row is divided by its diagonal in place, so the caller's Mtrx is altered and every
        ' diagonal must be nonzero. The diagonal itself is left unchanged and is skipped below.
        For i = 1 To NEQNS
            x = Mtrx(i, i)
            For j = 1 To NEQNS
                If i <> j Then Mtrx(i, j) = Mtrx(i, j) / x
            Next j
            ' VctrK keeps the scaled known values. Vctr still holds the known values and serves as
            ' the first guess.
            VctrK(i) = Vctr(i) / x
        Next i
        iter = 0
        Flag = 0

        ' After MaxIt sweeps the loop ends without signalling that it did not converge; Vctr then
        ' holds the last iterate.
        Do While Flag = 0 And iter < MaxIt
            Flag = 1
            iter = iter + 1

            For i = 1 To NEQNS
                Eold = Vctr(i)
                sum = VctrK(i)
                For j = 1 To NEQNS
                    ' For j < i, Vctr(j) already holds this sweep's new value, so each row uses
                    ' the latest estimates.
                    If j <> i Then sum = sum - Mtrx(i, j) * Vctr(j)
                Next j
                ' This is a relaxed update; Relax = 1 gives plain Gauss-Seidel. Example: Relax =
                ' 1.2, sum = 10 and old value 8 give 12 - 1.6 = 10.4.
                Vctr(i) = Relax * sum + (1 - Relax) * Eold

                ' The set counts as converged only when every nonzero unknown changed by no more
                ' than 1e-5 relative. Zero unknowns are not tested, and checking stops for the
                ' rest of the sweep once one row fails.
                If Flag = 1 And Vctr(i) <> 0 Then
                    Ea = Abs((Vctr(i) - Eold) / Vctr(i)) 'relative error
                    If Ea > e Then Flag = 0
                End If
            Next i
        Loop


    End Sub
    Private Sub MakeIdentity(ByRef A(,) As Double, ByRef B() As Double, ByRef NEQNS As Integer)
        Dim i, j As Integer
        'This routine divides each entry of B by the corresponding diagonal
        'element of the coefficient matrix A and then sets that diagonal
        'element to 1.


        For i = 1 To NEQNS
            ' Only the diagonal is touched; off-diagonal entries keep their values.
            B(i) = B(i) / A(i, i)
            A(i, i) = 1

        Next i
    End Sub
    Public Sub LUD(ByRef Mtrx(,) As Double, ByRef Vctr() As Double, ByRef NEQNS As Integer)
        'NOTE: watch out for unknowns that might have the value 0.0

        'solves a set of simultaneous equations written in matrix form by
        'LU decomposition. Matrix is decomposed into lower and upper coefficient
        'matrix. Then the lower and upper traingular coefficient matrices solved for
        'unknowns in VCTR.

        'NOTATION:

        'Matrix      square matrix contains coefficient matrix
        'Vctr        single column matrix containing known values
        'NEQNS       number of equations in the set (1 <= NEQNS <= 15)

        'SYMBOLS:

        'S           Vector of scaling factors
        'vctr2       vector containing the values of the unknowns
        'Order       vector containing the pivotal order of the rows in
        '            coeff Matrix
        'pivot       the subscript current pivot

        Dim S(NEQNS), vctr2(NEQNS) As Double
        Dim Order(NEQNS) As Integer
        Dim jj As Integer
        ' This is the Crout form: [L] keeps its diagonal and [U] has a unit diagonal. Both are
        ' stored in place in Mtrx, on rows permuted by Order.
        OrderLUD(S, Mtrx, Order, NEQNS)
        DeCompLUD(S, Mtrx, Order, NEQNS)
        SolveLUD(Mtrx, Vctr, vctr2, Order, NEQNS)
        For jj = 1 To NEQNS
            Vctr(jj) = vctr2(jj)
        Next jj

    End Sub
    Private Sub OrderLUD(ByRef S() As Double, ByRef Mtrx(,) As Double, ByRef Order() As Integer, ByRef NEQNS As Integer)
        'initializes the Order vector
        'sets the S vector to unit values
        'forms the unit Order vector
        'finds the scaling factor
        'ARGUMENTS:
        'S        real vector containing scaling factors
        'Order=row-order integer (ranking) vector

        Dim i, j As Integer

        'now for each row in Mtrx, find the element with largest
        'absolute value. That element becomes scaling factor for that row.
        'then set scaling factors, which are initially 1, to the largest
        'found values.

        For i = 1 To NEQNS

            Order(i) = i
            S(i) = Abs(Mtrx(i, 1))
            For j = 2 To NEQNS
                If Abs(Mtrx(i, j)) > S(i) Then
                    S(i) = Abs(Mtrx(i, j))
                End If
            Next j
        Next i

    End Sub
    Private Sub DeCompLUD(ByRef S() As Double, ByRef Mtrx(,) As Double, ByRef Order() As Integer, ByRef NEQNS As Integer)
        'performs LU decomposition holding separate both the lower and upper
        'triangular matrices
        'LOWER TRIANGLE = Order(i), i(=1toNEQNS)< = j(in which NEQNS>=j>=i)
        'UPPER TRIANGLE = Order(i), i and j(=1 toNEQNS)such that i<j
        'DIAGONAL = Order(i), i(=1toNEQNS) AND j=NEQNS + 1

        'ARGTUMENTS:
        'S           vector containing scaling factors
        'Mtrx       matrix containing values of coefficient matrix
        'Order      vector containing order of individual rows
        'NEQNS      dimension of coeff Matrix

        'get the first column of Mtrx, which represents [L] of the
        'LU decomposition of Mtrx, because
        '(Mtrx) = [L][U], where [U] replaces Mtrx

        Dim i, J, k As Integer
        Dim sum As Double
        'first column
        Pivot(S, Mtrx, Order, NEQNS, 1)


        ' Column 1 of Mtrx is already column 1 of [L], so the pivot is chosen before the first [U]
        ' row is divided by it.
        For J = 2 To NEQNS
            'find elements in [U]

            Mtrx(Order(1), J) = Mtrx(Order(1), J) / Mtrx(Order(1), 1)
        Next J
        'find remaining elements in [L] and [U]

        For J = 2 To NEQNS - 1
            For i = J To NEQNS
                sum = 0.0
                For k = 1 To J - 1
                    sum = sum + Mtrx(Order(i), k) * Mtrx(Order(k), J)
                Next k
                Mtrx(Order(i), J) = Mtrx(Order(i), J) - sum
            Next i

            ' The pivot for column J is chosen only after that [L] column is complete for all
            ' remaining rows, and before the [U] row that divides by it.
            Pivot(S, Mtrx, Order, NEQNS, J)
            For k = J + 1 To NEQNS
                sum = 0.0
                For i = 1 To J - 1
                    sum = sum + Mtrx(Order(J), i) * Mtrx(Order(i), k)
                Next i
                Mtrx(Order(J), k) = (Mtrx(Order(J), k) - sum) / Mtrx(Order(J), J)
            Next k
        Next J
        'NOTE: the For loop above doesn't handle the last row of the matrix
        'so handle it here.
        sum = 0.0
        ' The last [L] diagonal needs no pivot search. With NEQNS = 1 this sum is empty and the
        ' entry is kept as is.
        For k = 1 To NEQNS - 1
            sum = sum + Mtrx(Order(NEQNS), k) * Mtrx(Order(k), NEQNS)
        Next k
        Mtrx(Order(NEQNS), NEQNS) = Mtrx(Order(NEQNS), NEQNS) - sum
    End Sub
    Private Sub SolveLUD(ByRef Mtrx(,) As Double, ByRef Vctr() As Double, ByRef vctr2() As Double, ByRef Order() As Integer, ByRef NEQNS As Integer)
        'conducts the forward and backward pass of the LU decomp algorithm.
        'Solves lower triangle first and then calculates vctr2 by back substitution.
        'upper triangular matrix

        Dim i, J As Integer
        Dim sum As Double

        'First solve for vctr2 ASSUMING [L] has unit values
        'along the diagonal

        vctr2(1) = Vctr(Order(1)) / Mtrx(Order(1), 1)
        ' The forward pass divides by the [L] diagonal because [U] carries the unit diagonal.
        For i = 2 To NEQNS
            sum = 0.0
            For J = 1 To i - 1
                sum = sum + Mtrx(Order(i), J) * vctr2(J)
            Next J
            vctr2(i) = (Vctr(Order(i)) - sum) / Mtrx(Order(i), i)
        Next i
        'Now solve for actual vctr2

        For i = NEQNS - 1 To 1 Step -1
            'Get the vctr2 value of the largest column index for
            'coefficients in [U]

            sum = 0.0
            For J = i + 1 To NEQNS
                sum = sum + Mtrx(Order(i), J) * vctr2(J)
            Next J
            ' There is no division here because [U] has ones on its diagonal. vctr2 is overwritten
            ' in place, turning the intermediate values into the unknowns.
            vctr2(i) = vctr2(i) - sum
        Next i

    End Sub
    Private Sub Pivot(ByRef S() As Double, ByRef Mtrx(,) As Double, ByRef Order() As Integer, ByRef NEQNS As Integer, ByRef j As Integer)
        'finds the correct pivot for partial pivoting
        'ARGUMENTS:
        'S            vector containing scaling factors
        'Mtrx         matrix
        'Order        row order vector
        'NEQNS       dimension of matrix
        'j            present column

        Dim ratio, bigratio As Double
        Dim i, p, jhold As Integer
        'initialize
        p = j
        bigratio = Abs(Mtrx(Order(j), j) / S(Order(j)))
        For i = j + 1 To NEQNS
            ratio = Abs(Mtrx(Order(i), j) / S(Order(i)))
            If ratio > bigratio Then

                bigratio = ratio
                'save subscript p of the row having the
                'largest ratio
                p = i
            End If
        Next i
        'interchange Order(p) and Order(j)

        jhold = Order(p)
        Order(p) = Order(j)
        Order(j) = jhold
    End Sub
End Module
