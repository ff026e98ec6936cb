Imports System.Math

Module GaussElim_Mod

    '-------------------------------------------------------------------------------------
    '
    '	Routine:	        GetMatrixMethodText
    '
    '	Description:
    '
    '-------------------------------------------------------------------------------------
    Friend Function GetMatrixMethodText(ByRef Index As Integer) As String

        ' Any Index not matched below leaves the result as Nothing, the default for a String
        ' function.
        Select Case Index
            Case ComponentData.SolutionData.SolverType.GaussElim
                GetMatrixMethodText = "Gaussian Elimination"
            Case ComponentData.SolutionData.SolverType.GaussElimWithPivoting
                GetMatrixMethodText = "Gaussian Elimination With Pivoting"
            Case ComponentData.SolutionData.SolverType.LU
                GetMatrixMethodText = "LU Decomposition"
        End Select

    End Function

    '-----------------------------------------------------------------------------------
    '
    '	Routine:	GaussElimStandard
    '
    '	Description: Gauss-Jordan elimination, without partial pivoting.see page ~1076
    '                of Numerical Recipes for Fortran in C.
    '
    '-----------------------------------------------------------------------------------
    Friend Sub GaussElimStandard(ByRef Mtrx(,) As Double, ByRef Vctr() As Double, ByRef NEQNS As Integer)
        '	Mtrx is the matrix coefficient
        '	Vctr is the matrix constant on input, the solution matrix on output

        Dim i, j, k As Integer
        ' Arrays are used 1-based: rows, columns and Vctr run from 1 to NEQNS, and element 0 is
        ' unused. Without pivoting, Mtrx(k, k) is used as found. Tiny guards only the entries
        ' being eliminated, so a zero diagonal produces Infinity or NaN rather than an error.
        Dim MMult As Double
        Dim Tiny As Double
        Dim UpperBound As Integer

        ' Example: for [[2, 1], [4, 3]] with Vctr (3, 7), pass k = 1 uses MMult = 4 / 2 = 2, so
        ' row 2 becomes [0, 1] with 7 - 3 * 2 = 1, and row 1 becomes [1, 0.5] with 1.5. Pass k = 2
        ' uses MMult = 0.5 / 1, so Vctr(1) = 1.5 - 0.5 = 1, giving the solution (1, 1).
        Tiny = 1.0E-14

        '--The outer loop repeats the Gauss-Jordan Elimination procedure for
        '--each unknown, converting the Mtrx matrix coefficients to the identity
        '--matrix in steps.
        For k = 1 To NEQNS

            '--Reduce all rows to 0 except column k (the 1 on the diag. line)
            For i = 1 To NEQNS

                '--We do not set i equal to k, for we are working on replacing the
                '--other rows, not the row for the variable we are solving for this
                '--time around

                If (i <> k) Then

                    '--If Mtrx(i,k) coef is less than Tiny we assume it is 0 and go on,
                    '--avoiding division by 0, for example.

                    If (Math.Abs(Mtrx(i, k)) > Tiny) Then

                        'The multiplier is the ratio of the value that must be zero divided by the diagonal value
                        MMult = Mtrx(i, k) / Mtrx(k, k)

                        'Update the factor value.
                        Vctr(i) = Vctr(i) - (Vctr(k) * MMult)

                        'To complete subtraction of one won by multiplier from other,
                        'all values in the 2 rows must be subtracted from each other.
                        'Once the value of k column is equal to the value of i row to the left
                        ' of the k column, the values will cancel out and lead to 0.

                        'From column to the right of the diagonal, down to last column
                        '(we know what columns to the left of the diagonal will be set
                        '  to after the subtraction- all but the i row, which is 0 (and that's
                        '  why we want to eliminate it), so we don't bother calculating them.
                        UpperBound = NEQNS
                        ' Columns left of k are skipped because row k already holds zero there, or
                        ' a value of at most Tiny that earlier passes ignored.
                        For j = k + 1 To UpperBound

                            'To complete subtraction of different rows, from one another,
                            'all values in the 2 rows must be subtracted from each other.
                            'Once the value of k column is equal to the value of i row to the left
                            ' of the k column, the values will cancel out and lead to 0.

                            'From column to the right of the diagonal, down to last column
                            '(we know what columns to the left of the diagonal will be set
                            '  to after the subtraction- all but the i row, which is 0 (and that's
                            '  why we want to eliminate it), so we don't bother calculating them.
                            Mtrx(i, j) = Mtrx(i, j) - (Mtrx(k, j) * MMult)
                        Next j

                        'Now set this matrix value to 0 (as it should be now,
                        ' as everything was subtracted from it). Done to reduce round
                        ' off errors
                        Mtrx(i, k) = 0
                    End If
                End If
            Next i

            '--Lastly, we need to take care of the k row.  Replace the value for
            '--the diagonal with 1 and update the other values in this row, in the
            '--right side columns.  Everything from k+1 to the "left" is 0 after the
            '--loop above.

            'First, the term in the solution matirx
            Vctr(k) = Vctr(k) / Mtrx(k, k)

            'Then the right hand side Mtrx(k, UBound(axmat)) cols: each term
            'is divided by the old diagonal
            UpperBound = NEQNS
            ' Row k is scaled only after the other rows are cleared, because MMult above divided
            ' by the unscaled diagonal. Mtrx(k, k) must keep its old value until Vctr(k) and this
            ' loop are done; setting it to 1 first would leave the row unscaled.
            For j = k + 1 To UpperBound
                Mtrx(k, j) = Mtrx(k, j) / Mtrx(k, k)
            Next j

            'Diagonal is 1
            Mtrx(k, k) = 1.0
        Next k

    End Sub

    '-----------------------------------------------------------------------------------
    '
    '	Routine:	GaussElimWithPivoting
    '
    '	Description:    Originally named: GEP_Pivot
    '
    '-----------------------------------------------------------------------------------
    Friend Sub GaussElimWithPivoting(ByRef Mtrx(,) As Double, ByRef Vctr() As Double, ByRef NEQNS As Integer)

        '===========================================================================
        'Declarations
        '===========================================================================
        Dim S() As Double
        ' Rows are never swapped in memory. Order(i) names the stored row used as the i-th pivot
        ' row. Arrays are sized NEQNS + 1 so they can be used 1-based.
        Dim Order() As Integer
        Dim vctr2() As Double
        Dim i As Integer

        '===========================================================================
        'Set sizes for arrays
        '===========================================================================
        ReDim S(NEQNS)
        ReDim Order(NEQNS)
        ReDim vctr2(NEQNS)

        '===========================================================================
        'Solve matrix
        'NOTE: After these subroutine calls, Mtrx() and Vctr() are messed up
        '      But they are not used again this time step.
        '      These subroutine calls overwrite bases vector with solution vector
        '===========================================================================
        OrderGE(S, Order, Mtrx, NEQNS) 'Get the scaling factors
        ' OrderGE must run first, because it fills S and resets Order to 1..NEQNS, both of which
        ' Elim and SubstGE then read.
        Elim(S, Vctr, Mtrx, Order, NEQNS) 'Perform the elimination without reordering equations
        ' vctr2 is indexed by unknown (column), not by stored row, so the loop below copies it
        ' back without remapping.
        SubstGE(Vctr, vctr2, Mtrx, Order, NEQNS) 'Solve using a back substitution.

        'Now put this solution back into the original solution vector
        For i = 1 To NEQNS
            'We are reordering the matrix, so we must also reorder the
            'base vector or solution to get the correct variables
            Vctr(i) = vctr2(i)
        Next i

    End Sub

    '---------------------------------------------------------------------
    '
    'METHOD:    Order_GE
    'PURPOSE:   Find scaling factors for each row of a matrix
    '           NOT USED IN MODIFIED GE
    '           GJ OR LU
    'PARAMETERS: S - scaling factors
    '            Order - reorder indices for equations.
    '            NB S & Order are both NEQNS long
    '            Mtrx - the matrix [Mtrx(),B()]
    'ASSUMPTIONS: NONE
    'UNITS: S scalars
    '---------------------------------------------------------------------
    Private Sub OrderGE(ByRef S() As Double, ByRef Order() As Integer, ByRef Mtrx(,) As Double, ByRef NEQNS As Integer)
        ' S(i) is the largest absolute entry in row i; for example, row (3, -8, 2) gives 8. A row
        ' of all zeros gives S(i) = 0, and the ratios in pivotGE then become NaN or Infinity.
        Dim i As Integer 'loop control
        Dim j As Integer 'loop control

        'Find the largest element in each row as a scaling factor
        For i = 1 To NEQNS
            Order(i) = i 'Order is just 1 - NEQNS
            S(i) = Abs(Mtrx(i, 1))
            For j = 2 To NEQNS
                If (Abs(Mtrx(i, j)) > S(i)) Then
                    S(i) = Abs(Mtrx(i, j))
                End If
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Scaled partial pivoting: each candidate entry in column j is measured against its own row's
    ''' S. For example, an entry of 2 with S = 10 scores 0.2, while an entry of 1 with S = 2 scores
    ''' 0.5, so the second row is chosen. Only positions j to NEQNS compete, a tie keeps the earlier
    ''' row, and only Order entries are swapped.
    ''' </summary>
    Private Sub pivotGE(ByRef S() As Double, ByRef Mtrx(,) As Double, _
                            ByRef Order() As Integer, ByRef NEQNS As Integer, ByRef j As Integer)
        Dim ROWj As Integer 'Variable used in Pivot when determining the number of the row wth the largest factor
        Dim I_dummy_Order As Integer, test As Double, current_ratio As Double
        '---------------------------------------------------------------------
        '
        'METHOD:    Pivot_GE
        'PURPOSE:   Interchange equations between row j and the row
        '           beneath it with the largest scaled value
        '           NOT USED IN MODIFIED GE
        '           GJ OR LU
        'PARAMETERS: S - scaling factors from order_GE
        '            Order - reorder indices for equations.
        '            NB S & Order are both NEQNS long
        '            Mtrx - the matrix
        '            j - jad'nt row to check and pivot
        '            NEQNS - dimension of array
        'ASSUMPTIONS: NONE
        'UNITS: NONE
        '---------------------------------------------------------------------
        ROWj = j
        current_ratio = Abs(Mtrx(Order(j), j) / S(Order(j)))
        For I_dummy_Order = j + 1 To NEQNS
            test = Abs(Mtrx(Order(I_dummy_Order), j) / S(Order(I_dummy_Order)))
            If (test > current_ratio) Then
                current_ratio = test
                ROWj = I_dummy_Order
            End If
        Next I_dummy_Order
        I_dummy_Order = Order(ROWj)
        Order(ROWj) = Order(j)
        Order(j) = I_dummy_Order
    End Sub

    ''' <summary>
    ''' Back substitution in pivot order: vctr2(I) is the unknown of column I, found from stored row
    ''' Order(I). A zero diagonal left by Elim gives Infinity or NaN.
    ''' </summary>
    Private Sub SubstGE(ByRef Vctr() As Double, ByRef vctr2() As Double, ByRef Mtrx(,) As Double, _
                            ByRef Order() As Integer, ByRef NEQNS As Integer)
        Dim sum As Double
        Dim I As Integer, k As Integer
        '---------------------------------------------------------------------
        '
        'METHOD:    Subst_GE
        'PURPOSE:   Backward Substitution
        '           NOT USED IN MODIFIED GE
        '           GJ OR LU
        'PARAMETERS: vctr - final rt harand side vector
        '            vctr2 - solution vector
        '            Mtrx - the matrix [Mtrx(),Vctr()]
        '            Order - reorder indices for equations.
        '            NB S & Order are both NEQNS long
        '            NEQNS - dimension of array
        'ASSUMPTIONS: NONE
        'UNITS: NONE
        '---------------------------------------------------------------------
        'Begin Backwards replacement
        vctr2(NEQNS) = Vctr(Order(NEQNS)) / Mtrx(Order(NEQNS), NEQNS)
        For I = NEQNS - 1 To 1 Step -1
            sum = 0
            For k = I + 1 To NEQNS
                sum = sum + Mtrx(Order(I), k) * vctr2(k)
            Next k
            vctr2(I) = (Vctr(Order(I)) - sum) / Mtrx(Order(I), I)
        Next I
    End Sub

    Private Sub Elim(ByRef S() As Double, ByRef Vctr() As Double, ByRef Mtrx(,) As Double, _
                        ByRef Order() As Integer, ByRef NEQNS As Integer)
        Dim I As Integer, k As Integer, j As Integer, uaa As Double, Tiny As Double, uab As Double
        '---------------------------------------------------------------------
        '
        'METHOD:    Elim
        'PURPOSE:   Transform into equivalent ut sstem. Triangularization of
        '           the system of matrices
        '          GE regardless of pivoting
        '           NOT USED IN MODIFIED GE
        '           GJ OR LU
        'PARAMETERS: Vctr - final rt harand side vector
        '            S - scaling factors from order_GE
        '            Mtrx - the matrix [Mtrx(),B()]
        '            Order - reorder indices for equations.
        '            NB S & Order are both NEQNS long
        '            NEQNS - dimension of array
        'ASSUMPTIONS: NONE
        'UNITS: NONE
        '---------------------------------------------------------------------
        'set an arbitrary small tiny number to avoid dividing by 0
        Tiny = 1.0E-14

        'Beginning Elimination
        For I = 1 To NEQNS - 1

            pivotGE(S, Mtrx, Order, NEQNS, I)

            'Begin forward elimination
            For k = I + 1 To NEQNS
                'see if it is already zero or very small
                If (Abs(Mtrx(Order(k), I)) > Tiny) Then

                    ' Pivoting leaves the largest scaled entry in this position, so if it is zero,
                    ' every entry below is zero too and the Tiny test skips this division.
                    uaa = Mtrx(Order(k), I) / Mtrx(Order(I), I)

                    For j = I + 1 To NEQNS
                        Mtrx(Order(k), j) = Mtrx(Order(k), j) - uaa * Mtrx(Order(I), j)
                    Next j

                    ' Vctr is updated by stored row, matching the rows of Mtrx.
                    Vctr(Order(k)) = Vctr(Order(k)) - uaa * Vctr(Order(I))
                End If
            Next k
        Next I
    End Sub

    Private Sub GaussSeidel(ByRef Mtrx(,) As Double, ByRef Vctr() As Double, ByRef NEQNS As Integer)
        Dim I As Integer, sum As Double, maxnumber As Integer, k As Integer, eps As Double
        Dim t As Integer, oldval As Double, newval As Double, ratio As Double, GSRELAX As Double
        Dim j As Integer, diag As Double, bseidl() As Double
        '----------------------------------------------------
        'NB: this is unstable
        'Page 895 has a more stable method
        '--------------------------------------------------
        'METHOD:    GaussSeidel
        'PURPOSE:   solve un/by GaussSeidel
        '           NOT USED IN MODIFIED GE
        'PARAMETERS: Vctr - final rt harand side vector
        '            Mtrx - the matrix [Mtrx(),Vctr()]
        '             NEQNS - dimension of array
        'ASSUMPTIONS: NONE
        'UNITS: NONE
        'Transform equations to Gauss Seidel form
        'Converges if diagonally dominant
        ReDim bseidl(NEQNS)
        ' At most 10000 sweeps run, because k starts at 1 and rises before each sweep. The routine
        ' returns the same way whether it converged or reached the limit.
        maxnumber = 10000
        eps = 0.00001
        ' A GSRelax of 1 gives plain Gauss-Seidel, and a value above 1 gives over-relaxation. For
        ' example, GSRelax 1.2 with newval 10 and oldval 8 gives 1.2 * 10 - 0.2 * 8 = 10.4.
        GSRELAX = ComponentData.SolutionData.GSRelax

        For I = 1 To NEQNS
            'Divide by the diagonal coefficient
            diag = Mtrx(I, I)
            For k = 1 To NEQNS
                If I <> k Then
                    Mtrx(I, k) = Mtrx(I, k) / diag
                End If
            Next k
            bseidl(I) = Vctr(I) / diag
        Next I

        'INITIALIZE ITERATION COUNTER
        k = 1
        t = 0
        'INITIATE ITERATION
        Do While (t = 0 And k <= maxnumber)

            't==0 for all elements once and only once
            t = 1
            'Itterate
            k = k + 1
            '                Get the new guess fot x
            For I = 1 To NEQNS
                oldval = Vctr(I)
                newval = bseidl(I)
                For j = 1 To NEQNS
                    If j <> I Then
                        newval = newval - (Mtrx(I, j) * Vctr(j))
                    End If
                Next j
                'Use the current WA and last loopless WA
                '                Use overrelaxation
                Vctr(I) = (GSRELAX * newval) + ((1 - GSRELAX) * oldval)
                'check for convergence
                If t = 1 And Vctr(I) <> 0 Then
                    ' A sweep counts as converged only when every nonzero Vctr(I) changed by at
                    ' most eps = 1e-5 relative to its new value. Zero entries are not checked, and
                    ' once one entry fails, t = 0 stops any further checks in that sweep.
                    ratio = Abs((Vctr(I) - oldval) / Vctr(I))
                    If ratio > eps Then t = 0
                End If
            Next I

        Loop

    End Sub

    ''' <summary>
    ''' Divides each B(I) by its diagonal and sets the diagonal to 1. Off-diagonal entries are not
    ''' touched, so B is the solution only if they are already zero.
    ''' </summary>
    Private Sub MakeIdentity(ByRef A(,) As Double, ByRef B() As Double, ByRef NEQNS As Integer)
        Dim I As Integer
        '---------------------------------------------------------------------
        '
        'METHOD:    MakeIdentity
        'PURPOSE:   Makes the matrix identity
        '           Used by Gauss LU
        '           NOT USED IN MODIFIED GE
        '           GJ OR LU
        'PARAMETERS: B - right hand side vector
        '            S - scaling factors from order_GE
        '            MTRX - the matrix [A(),B()]
        '            NEQNS - dimension of array
        'ASSUMPTIONS: NONE
        'UNITS: NONE
        '---------------------------------------------------------------------
        For I = 1 To NEQNS
            B(I) = B(I) / A(I, I)
            A(I, I) = 1
        Next I

    End Sub

    '-----------------------------------------------------------------------------------
    '
    '	Routine:	LU_Decomposition
    '
    '	Description:    Same logic as before, just recoded
    '
    '-----------------------------------------------------------------------------------
    Friend Sub LUD(ByRef Mtrx(,) As Double, ByRef Vctr() As Double, ByRef NEQNS As Integer)

        '===========================================================================
        'Declarations
        '===========================================================================
        Dim S() As Double
        ' Crout form, stored in place: L, including its diagonal, sits on and below the diagonal
        ' in pivot order, and U, with an implied unit diagonal, sits above it. Order maps
        ' positions to stored rows as in GaussElimWithPivoting, and vctr2 comes back indexed by
        ' unknown.
        Dim Order() As Integer
        Dim vctr2() As Double
        Dim i As Integer

        '===========================================================================
        'Set sizes for arrays
        '===========================================================================
        ReDim S(NEQNS)
        ReDim Order(NEQNS)
        ReDim vctr2(NEQNS)

        '===========================================================================
        'Solve matrix
        'NOTE: After these subroutine calls, Mtrx() and Vctr() are messed up
        '       But they are not used again this time step.
        '       These subroutine calls overwrite bases vector with solution vector
        '===========================================================================
        OrderLUD(S, Mtrx, Order, NEQNS) 'Just renamed the Order_GE and Decomp_LU routines for the solver
        ' These three calls must run in this order: the decomposition reads S and Order, and the
        ' solve reads the factors and the final Order.
        DeCompLUD(S, Mtrx, Order, NEQNS)
        SolveLUD(Mtrx, Vctr, vctr2, Order, NEQNS)

        'Now put this solution back into the original solution vector
        For i = 1 To NEQNS
            'We are reordering the matrix, so we must also reorder the
            'base vector or solution to get the correct variables
            Vctr(i) = vctr2(i)
        Next i

    End Sub

    '-------------------------------------------------------------------------
    '
    'METHOD:    OrderLUD (was OrderGE)
    'PURPOSE:   Find scaling factors for each row of a matrix
    '           NOT USED IN MODIFIED GE
    '           LU
    'PARAMETERS: S - scaling factors
    '            Order - reorder indices for equations.
    '            NB S & Order are both NEQNS long
    '            Mtrx - the matrix [Mtrx(),B()]
    'ASSUMPTIONS: NONE
    'UNITS: S scalars
    '---------------------------------------------------------------------
    Private Sub OrderLUD(ByRef S() As Double, ByRef Mtrx(,) As Double, ByRef Order() As Integer, ByRef NEQNS As Integer)
        'renamed from Order_GE
        'Find the largest element in each row as a scaling factor
        Dim i As Integer, j As Integer

        For i = 1 To NEQNS
            Order(i) = i 'Order is just 1 - NEQNS
            S(i) = Abs(Mtrx(i, 1))
            For j = 2 To NEQNS
                If (Abs(Mtrx(i, j)) > S(i)) Then
                    S(i) = Abs(Mtrx(i, j))
                End If
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Column j of L is finished before Pivot is called for j, so the pivot choice sees the updated
    ''' values; row j of U is then computed from the chosen row. Because Pivot swaps only Order
    ''' entries, the L values already stored in a row move with that row.
    ''' </summary>
    Private Sub DeCompLUD(ByRef S() As Double, ByRef Mtrx(,) As Double, ByRef Order() As Integer, ByRef NEQNS As Integer)
        Dim I As Integer, j As Integer, k As Integer, sum As Double

        '---------------------------------------------------------------------
        '
        'METHOD:    DeCompLUD (was DeCompLU)
        'PURPOSE:   Remember: pivoting required to avoid real zero on diagonal
        '           Perform the decomposition LU
        '           Replace Mtrx with the LU decomp
        '           NOT USED IN MODIFIED GE
        '           LU
        'PARAMETERS: S - scaling factors for each eqtn, gotten from Order_GE
        '            order - reorder indices for eqtns, gotten from Order_GE
        '            Mtrx - the matrix to decompose [Mtrx(),B()]
        '            NEQNS - dimension of array
        'ASSUMPTIONS: NONE
        'UNITS: Mtrx scalars
        '---------------------------------------------------------------------
        j = 1
        ' Column 1 of L is the original column 1, so the first pivot needs no update beforehand.
        Pivot(S, Mtrx, Order, NEQNS, j) 'Renamed the Pivot_GE routine (internal to this code)

        For j = 2 To NEQNS
            ' Row 1 of U is the pivot row divided by its L diagonal; for example, row (2, 4, 6)
            ' gives U entries 2 and 3.
            Mtrx(Order(1), j) = (Mtrx(Order(1), j) / Mtrx(Order(1), 1))
        Next j

        For j = 2 To NEQNS - 1
            For I = j To NEQNS 'NOTE i index here
                'index i loop k<j  LOWER TRIANGLE MATRIX
                'crout's implentation of Doolittles's method
                sum = 0
                For k = 1 To j - 1
                    sum = sum + (Mtrx(Order(I), k) * Mtrx(Order(k), j))
                Next k
                Mtrx(Order(I), j) = Mtrx(Order(I), j) - sum
            Next I 'LOWER TRIANGLE MATRIX done

            Pivot(S, Mtrx, Order, NEQNS, j)

            For k = j + 1 To NEQNS
                'index j loop j<i<=neqns UPPER TRIANGLE MATRIX
                'k=j+1,neqns,j=k-1-> (j<=neqns-1) change indexation
                'crout's implentation of Doolittles's method
                sum = 0.0#
                For I = 1 To j - 1
                    sum = sum + (Mtrx(Order(j), I) * Mtrx(Order(I), k))
                Next I
                Mtrx(Order(j), k) = (Mtrx(Order(j), k) - sum) / Mtrx(Order(j), j)
            Next k 'UPPER TRIANGLE MATRIX done
        Next j

        ' The last diagonal of L is computed outside the loop because no U row follows it and only
        ' one row is left, so no pivot is needed. With NEQNS = 1 every loop is empty and Mtrx is
        ' unchanged; with NEQNS = 2 only the middle loop is empty.
        sum = 0.0#
        For k = 1 To NEQNS - 1
            sum = sum + Mtrx(Order(NEQNS), k) * Mtrx(Order(k), NEQNS)
        Next k
        Mtrx(Order(NEQNS), NEQNS) = (Mtrx(Order(NEQNS), NEQNS) - sum)
    End Sub

    '---------------------------------------------------------------------
    '
    'METHOD:    SolveLUD (was SolveLU)
    'PURPOSE:   solve equation LU X Vctr = B
    '           back solve
    '           NOT USED IN MODIFIED GE
    '           LU
    'PARAMETERS: Vctr - final rt harand side vector
    '            vctr2 - solution vector
    '            Mtrx - the matrix [Mtrx(),Vctr()]
    '            Order - reorder indices for equations.
    '            NB S & Order are both NEQNS long
    '            NEQNS - dimension of array
    'ASSUMPTIONS: NONE
    'UNITS: NONE
    '---------------------------------------------------------------------
    Private Sub SolveLUD(ByRef Mtrx(,) As Double, ByRef Vctr() As Double, ByRef vctr2() As Double, _
                        ByRef Order() As Integer, ByRef NEQNS As Integer)

        ' The forward pass divides by the L diagonal; the backward pass does not, because U has a
        ' unit diagonal. vctr2 holds y after the first pass and is overwritten in place with x.
        ' Since y(NEQNS) already equals x(NEQNS), the backward loop starts at NEQNS - 1.
        Dim i As Integer, j As Integer, sum As Double

        'First do the forward substitution, from L * y = b, find y values
        vctr2(1) = Vctr(Order(1)) / Mtrx(Order(1), 1)

        For i = 2 To NEQNS
            sum = 0.0#
            For j = 1 To i - 1
                sum = sum + Mtrx(Order(i), j) * vctr2(j)
            Next j
            vctr2(i) = (Vctr(Order(i)) - sum) / Mtrx(Order(i), i)
        Next i

        'Now do the backward substitution from U * x = y, find x values
        For i = NEQNS - 1 To 1 Step -1
            sum = 0.0#
            For j = i + 1 To NEQNS
                sum = sum + Mtrx(Order(i), j) * vctr2(j)
            Next j
            vctr2(i) = vctr2(i) - sum
        Next i
    End Sub

    '-------------------------------------------------------------------------
    '
    'METHOD:    Pivot_LUD (was Pivot_GE)
    'PURPOSE:   Interchange equations between row j and the row
    '           beneat it with the largest scaled value
    '           NOT USED IN MODIFIED GE
    '           LU
    'PARAMETERS: S - scaling factors from order_GE
    '            Order - reorder indices for equations.
    '            NB S & Order are both NEQNS long
    '            Mtrx - the matrix
    '            j - row at which to pivot on
    '            NEQNS - dimension of array
    'ASSUMPTIONS: NONE
    'UNITS: NONE
    '---------------------------------------------------------------------
    Private Sub Pivot(ByRef S() As Double, ByRef Mtrx(,) As Double, ByRef Order() As Integer, ByRef NEQNS As Integer, ByRef j As Integer)
        ' Same scaled choice as pivotGE, except that S still holds the original row maxima from
        ' OrderLUD while the column values are the updated L entries. Only Order entries are
        ' swapped, and a tie keeps the earlier row.
        Dim ROWj As Integer 'Variable used in Pivot_GE when determining the number of the row with the largest factor
        Dim I_dummy_Order As Integer, test As Double, current_ratio As Double
        'renamed from Pivot_LU

        'Find row with largest absolute value/coefficient
        ROWj = j
        current_ratio = Abs(Mtrx(Order(j), j) / S(Order(j)))
        For I_dummy_Order = j + 1 To NEQNS
            test = Abs(Mtrx(Order(I_dummy_Order), j) / S(Order(I_dummy_Order)))
            If (test > current_ratio) Then
                current_ratio = test
                ROWj = I_dummy_Order
            End If
        Next I_dummy_Order
        I_dummy_Order = Order(ROWj)
        Order(ROWj) = Order(j)
        Order(j) = I_dummy_Order
    End Sub

End Module
