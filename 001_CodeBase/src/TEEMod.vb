''' <summary>
''' Computes dimensionless loss coefficients for tees. Each coefficient comes from a small table or
''' a piecewise formula, keyed on a flow ratio, an area ratio and a branch angle. Every table method
''' builds its grid as local arrays on each call, finds the bracketing cell with Select Case or a
''' counting loop, and hands the cell's corners to Interpolate_Y or to InterpolateY_2D.
''' InterpolateY_2D in turn calls Interpolate_Y once per axis. The three public Tee...RoundData
''' methods sit over private tables for 45, 60 and 90 degrees and blend two of them by angle. The
''' module keeps no state between calls; the only side effect is that MillerTeeBranchFlow clamps the
''' caller's QRatio in place.
''' </summary>
Module TEEMod

#Region "Miller Tee Diagram"

  ''' <summary>
  ''' Returns a branch coefficient for one of four tee types from an 11-point table spaced every 0.1
  ''' of QRatio from 0 to 1, interpolating between the two neighbouring points. A TeeType other than
  ''' 1 to 4 matches no Case, so the table stays all zero. QRatio is ByRef and is clamped in place,
  ''' so the caller's variable holds a value in [0, 1] afterwards.
  ''' </summary>
  Public Function MillerTeeBranchFlow(ByVal TeeType As Integer, ByRef QRatio As Double) As Single

    ' Index i holds the value at QRatio = i / 10, so indices 0 to 10 cover the whole range.
    Dim BranchK(10) As Single

    Select Case TeeType
      Case 1
        BranchK(0) = 0.6 : BranchK(1) = 0.65 : BranchK(2) = 0.7 : BranchK(3) = 0.8 : BranchK(4) = 0.95 : BranchK(5) = 1.1 : BranchK(6) = 1.15 : BranchK(7) = 1.15 : BranchK(8) = 1.15 : BranchK(9) = 1.15 : BranchK(10) = 1.2
      Case 2
        BranchK(0) = 0.6 : BranchK(1) = 1.0 : BranchK(2) = 0.77 : BranchK(3) = 0.77 : BranchK(4) = 0.81 : BranchK(5) = 0.84 : BranchK(6) = 0.86 : BranchK(7) = 0.88 : BranchK(8) = 0.93 : BranchK(9) = 1.3 : BranchK(10) = 0.9
      Case 3
        BranchK(0) = 0.8 : BranchK(1) = 0.7 : BranchK(2) = 0.65 : BranchK(3) = 0.61 : BranchK(4) = 0.62 : BranchK(5) = 0.65 : BranchK(6) = 0.725 : BranchK(7) = 0.81 : BranchK(8) = 0.92 : BranchK(9) = 1.04 : BranchK(10) = 1.2
      Case 4
        BranchK(0) = 0.525 : BranchK(1) = 0.45 : BranchK(2) = 0.375 : BranchK(3) = 0.36 : BranchK(4) = 0.375 : BranchK(5) = 0.4 : BranchK(6) = 0.46 : BranchK(7) = 0.54 : BranchK(8) = 0.63 : BranchK(9) = 0.73 : BranchK(10) = 0.85
    End Select

    ' Clamping keeps the floored index in 0..10; a ratio below 0 or above 1 would otherwise index
    ' outside BranchK.
    If QRatio < 0.0 Then
      QRatio = 0.0
    ElseIf QRatio > 1.0 Then
      QRatio = 1.0
    End If

    Dim QRatioPercent As Integer
    Dim TeeKValue As Single

    ' Int floors 10 * QRatio to the lower table index and TeeKValue keeps the fractional position.
    ' For example, QRatio 0.35 gives index 3 and position 3.5, so type 3 returns halfway between
    ' 0.61 and 0.62.
    QRatioPercent = CInt(Int(10 * QRatio))
    TeeKValue = 10 * QRatio
    ' At QRatio 1 the lower index is 10 and index 11 does not exist, so the last point is returned
    ' directly. The test is made on the Single, which can round up to 10 when the Double is just
    ' below 1.
    If TeeKValue >= 10 Then
      MillerTeeBranchFlow = BranchK(10)
    Else
      ' Arguments are the position, the two grid positions, then their table values; every
      ' Interpolate_Y call in the module uses this order.
      MillerTeeBranchFlow = Interpolate_Y(TeeKValue, QRatioPercent, QRatioPercent + 1, BranchK(QRatioPercent), BranchK(QRatioPercent + 1))
    End If

  End Function

#End Region

 ''' <summary>
 ''' Piecewise coefficient: 1 when AreaRatio is at most 0.35; otherwise 0.9 * (1 - FlowRatio) up to
 ''' FlowRatio 0.4, and 0.55 above it. FlowRatio 0.2 with AreaRatio 0.5 gives 0.72. The falling
 ''' piece ends at 0.54 when FlowRatio is 0.4, so the step to the constant is 0.01.
 ''' </summary>
 Public Function A_Tee(ByRef FlowRatio As Single, ByRef AreaRatio As Single) As Single
    If AreaRatio <= 0.35 Then
      A_Tee = 1
    ElseIf AreaRatio > 0.35 And FlowRatio <= 0.4! Then
      A_Tee = 0.9 * (1 - FlowRatio)
    Else
      A_Tee = 0.55
    End If

  End Function

  ''' <summary>
  ''' Piecewise coefficient over four regions, split at AreaRatio 0.35 and then at FlowRatio 0.4 for
  ''' the smaller area or 0.6 for the larger. AreaRatio 0.2 with FlowRatio 0.3 gives 1.1 - 0.21 =
  ''' 0.89; AreaRatio 0.5 with FlowRatio 0.5 gives 0.7.
  ''' </summary>
  Public Function APrime(ByRef FlowRatio As Single, ByRef AreaRatio As Single, ByRef Angle As Single) As Single
    If AreaRatio <= 0.35 And FlowRatio <= 0.4! Then
      ' At the FlowRatio limit of 0.4 this reaches 0.82, just below the constant 0.85 that
      ' follows.
      APrime = 1.1 - 0.7 * FlowRatio
    ElseIf AreaRatio <= 0.35 And FlowRatio > 0.4! Then
      APrime = 0.85
    ElseIf AreaRatio > 0.35 And FlowRatio <= 0.6! Then
      ' At FlowRatio 0.6 this reaches 0.64, after which the final branch returns 0.6.
      APrime = 1.0 - 0.6 * FlowRatio
    Else
      APrime = 0.6
    End If

  End Function

    ''' <summary>
    ''' Converging-tee branch coefficient for 45 degrees. It reads a 5 by 3 grid over FlowRatio rows
    ''' and AreaRatio columns and interpolates on both axes within the cell that holds the point.
    ''' Index 0 of each array is left unused, so rows and columns count from 1.
    ''' </summary>
    Private Function GetConvTeeRoundBranchLoss_45(ByRef FlowRatio As Single, ByRef AreaRatio As Single) As Single
        Dim FR(5) As Single
        Dim AR(3) As Single
        Dim BranchLoss(5, 3) As Single

        ' Row breakpoints in FlowRatio and column breakpoints in AreaRatio; all nine private table
        ' functions here use this same grid.
        FR(1) = 0.0 : FR(2) = 0.1 : FR(3) = 0.3 : FR(4) = 0.6 : FR(5) = 1.0
        AR(1) = 0.122 : AR(2) = 0.34 : AR(3) = 1.0

        ' BranchLoss(row, column) is the value at FR(row), AR(column); negative entries pass
        ' straight into the interpolation.
        BranchLoss(1, 1) = -1.1 : BranchLoss(1, 2) = -0.9 : BranchLoss(1, 3) = -1.0
        BranchLoss(2, 1) = 0.0 : BranchLoss(2, 2) = -0.47 : BranchLoss(2, 3) = -0.62
        BranchLoss(3, 1) = 4.3 : BranchLoss(3, 2) = 0.3 : BranchLoss(3, 3) = -0.17
        BranchLoss(4, 1) = 19.5 : BranchLoss(4, 2) = 2.1 : BranchLoss(4, 3) = 0.22
        BranchLoss(5, 1) = 53.7 : BranchLoss(5, 2) = 5.4 : BranchLoss(5, 3) = 0.3

        ' Each Case tests only the upper bound of its interval because earlier Cases have already
        ' taken smaller values. A FlowRatio exactly on a breakpoint therefore falls into the
        ' interval above it. Values below 0 use the first interval and extrapolate.
        Select Case FlowRatio
            Case Is < FR(2)
                Select Case AreaRatio
                    ' One column split at AR(2) is enough. Below it the 0.122..0.34 columns are
                    ' used, otherwise 0.34..1.0, so area ratios outside 0.122..1.0 extrapolate
                    ' from the nearest pair.
                    Case Is < AR(2)
                        ' Corners go in the order InterpolateY_2D expects: (low FR, low AR), (low
                        ' FR, high AR), (high FR, low AR), (high FR, high AR).
                        GetConvTeeRoundBranchLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(1), AR(2), BranchLoss(1, 1), BranchLoss(1, 2), BranchLoss(2, 1), BranchLoss(2, 2))
                    Case Else
                        GetConvTeeRoundBranchLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(2), AR(3), BranchLoss(1, 2), BranchLoss(1, 3), BranchLoss(2, 2), BranchLoss(2, 3))
                End Select

            Case Is < FR(3)
                Select Case AreaRatio
                    Case Is < AR(2)
                        ' For FlowRatio 0.2 and AreaRatio 0.2 this cell spans rows 0.1..0.3 and
                        ' columns 0.122..0.34, with corners 0.0, -0.47, 4.3 and 0.3.
                        GetConvTeeRoundBranchLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(1), AR(2), BranchLoss(2, 1), BranchLoss(2, 2), BranchLoss(3, 1), BranchLoss(3, 2))
                    Case Else
                        GetConvTeeRoundBranchLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(2), AR(3), BranchLoss(2, 2), BranchLoss(2, 3), BranchLoss(3, 2), BranchLoss(3, 3))
                End Select

            Case Is < FR(4)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundBranchLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(1), AR(2), BranchLoss(3, 1), BranchLoss(3, 2), BranchLoss(4, 1), BranchLoss(4, 2))
                    Case Else
                        GetConvTeeRoundBranchLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(2), AR(3), BranchLoss(3, 2), BranchLoss(3, 3), BranchLoss(4, 2), BranchLoss(4, 3))
                End Select

            ' Any FlowRatio of 0.6 or more lands here, including values above 1, which extrapolate
            ' past the last row.
            Case Else
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundBranchLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(1), AR(2), BranchLoss(4, 1), BranchLoss(4, 2), BranchLoss(5, 1), BranchLoss(5, 2))
                    Case Else
                        GetConvTeeRoundBranchLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(2), AR(3), BranchLoss(4, 2), BranchLoss(4, 3), BranchLoss(5, 2), BranchLoss(5, 3))
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Same grid and cell selection as the 45 degree branch table, with the 60 degree values. The
    ''' FlowRatio 0 row is -0.9 in every column, so at zero flow ratio the result does not depend on
    ''' AreaRatio.
    ''' </summary>
    Private Function GetConvTeeRoundBranchLoss_60(ByRef FlowRatio As Single, ByRef AreaRatio As Single) As Single
        Dim FR(5) As Single
        Dim AR(3) As Single
        Dim BranchLoss(5, 3) As Single

        FR(1) = 0.0 : FR(2) = 0.1 : FR(3) = 0.3 : FR(4) = 0.6 : FR(5) = 1.0
        AR(1) = 0.122 : AR(2) = 0.34 : AR(3) = 1.0

        BranchLoss(1, 1) = -0.9 : BranchLoss(1, 2) = -0.9 : BranchLoss(1, 3) = -0.9
        BranchLoss(2, 1) = 0.0 : BranchLoss(2, 2) = -0.43 : BranchLoss(2, 3) = -0.6
        BranchLoss(3, 1) = 5.5 : BranchLoss(3, 2) = 0.42 : BranchLoss(3, 3) = -0.14
        BranchLoss(4, 1) = 21.9 : BranchLoss(4, 2) = 2.3 : BranchLoss(4, 3) = 0.3
        BranchLoss(5, 1) = 60.0 : BranchLoss(5, 2) = 6.18 : BranchLoss(5, 3) = 0.53

        Select Case FlowRatio
            Case Is < FR(2)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundBranchLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(1), AR(2), BranchLoss(1, 1), BranchLoss(1, 2), BranchLoss(2, 1), BranchLoss(2, 2))
                    Case Else
                        GetConvTeeRoundBranchLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(2), AR(3), BranchLoss(1, 2), BranchLoss(1, 3), BranchLoss(2, 2), BranchLoss(2, 3))
                End Select

            Case Is < FR(3)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundBranchLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(1), AR(2), BranchLoss(2, 1), BranchLoss(2, 2), BranchLoss(3, 1), BranchLoss(3, 2))
                    Case Else
                        GetConvTeeRoundBranchLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(2), AR(3), BranchLoss(2, 2), BranchLoss(2, 3), BranchLoss(3, 2), BranchLoss(3, 3))
                End Select

            Case Is < FR(4)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundBranchLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(1), AR(2), BranchLoss(3, 1), BranchLoss(3, 2), BranchLoss(4, 1), BranchLoss(4, 2))
                    Case Else
                        GetConvTeeRoundBranchLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(2), AR(3), BranchLoss(3, 2), BranchLoss(3, 3), BranchLoss(4, 2), BranchLoss(4, 3))
                End Select

            Case Else
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundBranchLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(1), AR(2), BranchLoss(4, 1), BranchLoss(4, 2), BranchLoss(5, 1), BranchLoss(5, 2))
                    Case Else
                        GetConvTeeRoundBranchLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(2), AR(3), BranchLoss(4, 2), BranchLoss(4, 3), BranchLoss(5, 2), BranchLoss(5, 3))
                End Select

        End Select

    End Function

    ''' <summary>
    ''' 90 degree converging-branch table on the same grid. As in the 60 degree table, its FlowRatio
    ''' 0 row is -0.9 in every column.
    ''' </summary>
    Private Function GetConvTeeRoundBranchLoss_90(ByRef FlowRatio As Single, ByRef AreaRatio As Single) As Single
        Dim FR(5) As Single
        Dim AR(3) As Single
        Dim BranchLoss(5, 3) As Single

        FR(1) = 0.0 : FR(2) = 0.1 : FR(3) = 0.3 : FR(4) = 0.6 : FR(5) = 1.0
        AR(1) = 0.122 : AR(2) = 0.34 : AR(3) = 1.0

        BranchLoss(1, 1) = -0.9 : BranchLoss(1, 2) = -0.9 : BranchLoss(1, 3) = -0.9
        BranchLoss(2, 1) = -0.5 : BranchLoss(2, 2) = -0.36 : BranchLoss(2, 3) = -0.6
        BranchLoss(3, 1) = 4.6 : BranchLoss(3, 2) = 0.54 : BranchLoss(3, 3) = -0.1
        BranchLoss(4, 1) = 23.6 : BranchLoss(4, 2) = 2.62 : BranchLoss(4, 3) = 0.43
        ' At FlowRatio 1 in the 0.122 column this table holds 29.0 against 60.0 in the 60 degree
        ' table. Blending from 60 toward 90 degrees at small area ratios therefore lowers the
        ' result there.
        BranchLoss(5, 1) = 29.0 : BranchLoss(5, 2) = 7.11 : BranchLoss(5, 3) = 0.87

        Select Case FlowRatio
            Case Is < FR(2)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundBranchLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(1), AR(2), BranchLoss(1, 1), BranchLoss(1, 2), BranchLoss(2, 1), BranchLoss(2, 2))
                    Case Else : GetConvTeeRoundBranchLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(2), AR(3), BranchLoss(1, 2), BranchLoss(1, 3), BranchLoss(2, 2), BranchLoss(2, 3))
                End Select

            Case Is < FR(3)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundBranchLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(1), AR(2), BranchLoss(2, 1), BranchLoss(2, 2), BranchLoss(3, 1), BranchLoss(3, 2))
                    Case Else : GetConvTeeRoundBranchLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(2), AR(3), BranchLoss(2, 2), BranchLoss(2, 3), BranchLoss(3, 2), BranchLoss(3, 3))
                End Select

            Case Is < FR(4)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundBranchLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(1), AR(2), BranchLoss(3, 1), BranchLoss(3, 2), BranchLoss(4, 1), BranchLoss(4, 2))
                    Case Else : GetConvTeeRoundBranchLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(2), AR(3), BranchLoss(3, 2), BranchLoss(3, 3), BranchLoss(4, 2), BranchLoss(4, 3))
                End Select

            Case Else
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundBranchLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(1), AR(2), BranchLoss(4, 1), BranchLoss(4, 2), BranchLoss(5, 1), BranchLoss(5, 2))
                    Case Else : GetConvTeeRoundBranchLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(2), AR(3), BranchLoss(4, 2), BranchLoss(4, 3), BranchLoss(5, 2), BranchLoss(5, 3))
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Straight-run coefficient for a converging tee at 45 degrees, using the same grid and cell
    ''' selection as the branch tables. The array keeps the name BranchLoss but holds this table's
    ''' values.
    ''' </summary>
    Private Function GetConvTeeRoundStraitLoss_45(ByRef FlowRatio As Single, ByRef AreaRatio As Single) As Single
        Dim FR(5) As Single
        Dim AR(3) As Single
        Dim BranchLoss(5, 3) As Single

        FR(1) = 0.0 : FR(2) = 0.1 : FR(3) = 0.3 : FR(4) = 0.6 : FR(5) = 1.0
        AR(1) = 0.122 : AR(2) = 0.34 : AR(3) = 1.0

        BranchLoss(1, 1) = 0.3 : BranchLoss(1, 2) = 0.1 : BranchLoss(1, 3) = 0.1
        BranchLoss(2, 1) = 0.1 : BranchLoss(2, 2) = 0.1 : BranchLoss(2, 3) = 0.14
        BranchLoss(3, 1) = -0.5 : BranchLoss(3, 2) = 0.0 : BranchLoss(3, 3) = 0.19
        BranchLoss(4, 1) = -3.2 : BranchLoss(4, 2) = 0.0 : BranchLoss(4, 3) = 0.19
        ' Values turn negative at higher flow ratios, most strongly in the 0.122 column, where
        ' FlowRatio 1 gives -9.7.
        BranchLoss(5, 1) = -9.7 : BranchLoss(5, 2) = -2.9 : BranchLoss(5, 3) = -0.58

        Select Case FlowRatio
            Case Is < FR(2)
                Select Case AreaRatio
                    Case Is < AR(2)
                        ' FlowRatio 0.05 sits halfway between rows 0 and 0.1, giving 0.2 in the
                        ' 0.122 column and 0.1 in the 0.34 column. AreaRatio 0.2 is about 36
                        ' percent of the way across, so the result is about 0.164.
                        GetConvTeeRoundStraitLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(1), AR(2), BranchLoss(1, 1), BranchLoss(1, 2), BranchLoss(2, 1), BranchLoss(2, 2))

                    Case Else
                        GetConvTeeRoundStraitLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(2), AR(3), BranchLoss(1, 2), BranchLoss(1, 3), BranchLoss(2, 2), BranchLoss(2, 3))
                End Select
            Case Is < FR(3)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundStraitLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(1), AR(2), BranchLoss(2, 1), BranchLoss(2, 2), BranchLoss(3, 1), BranchLoss(3, 2))
                    Case Else
                        GetConvTeeRoundStraitLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(2), AR(3), BranchLoss(2, 2), BranchLoss(2, 3), BranchLoss(3, 2), BranchLoss(3, 3))
                End Select
            Case Is < FR(4)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundStraitLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(1), AR(2), BranchLoss(3, 1), BranchLoss(3, 2), BranchLoss(4, 1), BranchLoss(4, 2))
                    Case Else
                        GetConvTeeRoundStraitLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(2), AR(3), BranchLoss(3, 2), BranchLoss(3, 3), BranchLoss(4, 2), BranchLoss(4, 3))
                End Select
            Case Else
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundStraitLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(1), AR(2), BranchLoss(4, 1), BranchLoss(4, 2), BranchLoss(5, 1), BranchLoss(5, 2))
                    Case Else
                        GetConvTeeRoundStraitLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(2), AR(3), BranchLoss(4, 2), BranchLoss(4, 3), BranchLoss(5, 2), BranchLoss(5, 3))
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Straight-run table for 60 degrees, using the same grid and cell selection as the 45 degree
    ''' table.
    ''' </summary>
    Private Function GetConvTeeRoundStraitLoss_60(ByRef FlowRatio As Single, ByRef AreaRatio As Single) As Single
        Dim FR(5) As Single
        Dim AR(3) As Single
        Dim BranchLoss(5, 3) As Single

        FR(1) = 0.0 : FR(2) = 0.1 : FR(3) = 0.3 : FR(4) = 0.6 : FR(5) = 1.0
        AR(1) = 0.122 : AR(2) = 0.34 : AR(3) = 1.0

        BranchLoss(1, 1) = 0.12 : BranchLoss(1, 2) = 0.05 : BranchLoss(1, 3) = 0.05
        BranchLoss(2, 1) = 0.1 : BranchLoss(2, 2) = 0.15 : BranchLoss(2, 3) = 0.13
        BranchLoss(3, 1) = -0.1 : BranchLoss(3, 2) = 0.19 : BranchLoss(3, 3) = 0.23
        BranchLoss(4, 1) = -1.45 : BranchLoss(4, 2) = -0.26 : BranchLoss(4, 3) = 0.14
        ' At FlowRatio 1 the sign depends on AreaRatio: -6.14 and -1.65 in the two smaller
        ' columns, 0.3 at AreaRatio 1.
        BranchLoss(5, 1) = -6.14 : BranchLoss(5, 2) = -1.65 : BranchLoss(5, 3) = 0.3

        Select Case FlowRatio
            Case Is < FR(2)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundStraitLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(1), AR(2), BranchLoss(1, 1), BranchLoss(1, 2), BranchLoss(2, 1), BranchLoss(2, 2))
                    Case Else
                        GetConvTeeRoundStraitLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(2), AR(3), BranchLoss(1, 2), BranchLoss(1, 3), BranchLoss(2, 2), BranchLoss(2, 3))
                End Select
            Case Is < FR(3)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundStraitLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(1), AR(2), BranchLoss(2, 1), BranchLoss(2, 2), BranchLoss(3, 1), BranchLoss(3, 2))
                    Case Else
                        GetConvTeeRoundStraitLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(2), AR(3), BranchLoss(2, 2), BranchLoss(2, 3), BranchLoss(3, 2), BranchLoss(3, 3))
                End Select
            Case Is < FR(4)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundStraitLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(1), AR(2), BranchLoss(3, 1), BranchLoss(3, 2), BranchLoss(4, 1), BranchLoss(4, 2))
                    Case Else
                        GetConvTeeRoundStraitLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(2), AR(3), BranchLoss(3, 2), BranchLoss(3, 3), BranchLoss(4, 2), BranchLoss(4, 3))
                End Select
            Case Else
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundStraitLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(1), AR(2), BranchLoss(4, 1), BranchLoss(4, 2), BranchLoss(5, 1), BranchLoss(5, 2))
                    Case Else
                        GetConvTeeRoundStraitLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(2), AR(3), BranchLoss(4, 2), BranchLoss(4, 3), BranchLoss(5, 2), BranchLoss(5, 3))
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Straight-run table for 90 degrees. Every row holds one value across all three columns, so
    ''' AreaRatio has no effect and only FlowRatio matters. For example, FlowRatio 0.45 lies halfway
    ''' between 0.29 and 0.36 and gives 0.325.
    ''' </summary>
    Private Function GetConvTeeRoundStraitLoss_90(ByRef FlowRatio As Single, ByRef AreaRatio As Single) As Single
        Dim FR(5) As Single
        Dim AR(3) As Single
        Dim BranchLoss(5, 3) As Single

        FR(1) = 0.0 : FR(2) = 0.1 : FR(3) = 0.3 : FR(4) = 0.6 : FR(5) = 1.0
        AR(1) = 0.122 : AR(2) = 0.34 : AR(3) = 1.0

        BranchLoss(1, 1) = 0.0 : BranchLoss(1, 2) = 0.0 : BranchLoss(1, 3) = 0.0
        BranchLoss(2, 1) = 0.12 : BranchLoss(2, 2) = 0.12 : BranchLoss(2, 3) = 0.12
        BranchLoss(3, 1) = 0.29 : BranchLoss(3, 2) = 0.29 : BranchLoss(3, 3) = 0.29
        BranchLoss(4, 1) = 0.36 : BranchLoss(4, 2) = 0.36 : BranchLoss(4, 3) = 0.36
        BranchLoss(5, 1) = 0.35 : BranchLoss(5, 2) = 0.35 : BranchLoss(5, 3) = 0.35

        Select Case FlowRatio
            Case Is < FR(2)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundStraitLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(1), AR(2), BranchLoss(1, 1), BranchLoss(1, 2), BranchLoss(2, 1), BranchLoss(2, 2))

                    Case Else
                        GetConvTeeRoundStraitLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(2), AR(3), BranchLoss(1, 2), BranchLoss(1, 3), BranchLoss(2, 2), BranchLoss(2, 3))
                End Select
            Case Is < FR(3)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundStraitLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(1), AR(2), BranchLoss(2, 1), BranchLoss(2, 2), BranchLoss(3, 1), BranchLoss(3, 2))
                    Case Else
                        GetConvTeeRoundStraitLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(2), AR(3), BranchLoss(2, 2), BranchLoss(2, 3), BranchLoss(3, 2), BranchLoss(3, 3))
                End Select
            Case Is < FR(4)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundStraitLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(1), AR(2), BranchLoss(3, 1), BranchLoss(3, 2), BranchLoss(4, 1), BranchLoss(4, 2))
                    Case Else
                        GetConvTeeRoundStraitLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(2), AR(3), BranchLoss(3, 2), BranchLoss(3, 3), BranchLoss(4, 2), BranchLoss(4, 3))
                End Select
            Case Else
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetConvTeeRoundStraitLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(1), AR(2), BranchLoss(4, 1), BranchLoss(4, 2), BranchLoss(5, 1), BranchLoss(5, 2))
                    Case Else
                        GetConvTeeRoundStraitLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(2), AR(3), BranchLoss(4, 2), BranchLoss(4, 3), BranchLoss(5, 2), BranchLoss(5, 3))
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Diverging-tee coefficient for 45 degrees on the same grid. Every column of the FlowRatio 0
    ''' row is 0.9, so zero flow ratio returns 0.9 whatever the AreaRatio.
    ''' </summary>
    Private Function GetDivergingTeeRoundLoss_45(ByRef FlowRatio As Single, ByRef AreaRatio As Single) As Single
        Dim FR(5) As Single
        Dim AR(3) As Single
        Dim BranchLoss(5, 3) As Single

        FR(1) = 0.0 : FR(2) = 0.1 : FR(3) = 0.3 : FR(4) = 0.6 : FR(5) = 1.0
        AR(1) = 0.122 : AR(2) = 0.34 : AR(3) = 1.0

        BranchLoss(1, 1) = 0.9 : BranchLoss(1, 2) = 0.9 : BranchLoss(1, 3) = 0.9
        BranchLoss(2, 1) = 0.4 : BranchLoss(2, 2) = 0.62 : BranchLoss(2, 3) = 0.77
        BranchLoss(3, 1) = 1.9 : BranchLoss(3, 2) = 0.35 : BranchLoss(3, 3) = 0.56
        BranchLoss(4, 1) = 9.6 : BranchLoss(4, 2) = 0.9 : BranchLoss(4, 3) = 0.32
        ' Along the AreaRatio 1 column the FlowRatio 0.6 and 1.0 rows are both 0.32, so that edge
        ' of the table is flat above FlowRatio 0.6.
        BranchLoss(5, 1) = 30.6 : BranchLoss(5, 2) = 3.55 : BranchLoss(5, 3) = 0.32

        Select Case FlowRatio
            Case Is < FR(2)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetDivergingTeeRoundLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(1), AR(2), BranchLoss(1, 1), BranchLoss(1, 2), BranchLoss(2, 1), BranchLoss(2, 2))
                    Case Else : GetDivergingTeeRoundLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(2), AR(3), BranchLoss(1, 2), BranchLoss(1, 3), BranchLoss(2, 2), BranchLoss(2, 3))
                End Select

            Case Is < FR(3)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetDivergingTeeRoundLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(1), AR(2), BranchLoss(2, 1), BranchLoss(2, 2), BranchLoss(3, 1), BranchLoss(3, 2))
                    Case Else : GetDivergingTeeRoundLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(2), AR(3), BranchLoss(2, 2), BranchLoss(2, 3), BranchLoss(3, 2), BranchLoss(3, 3))
                End Select

            Case Is < FR(4)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetDivergingTeeRoundLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(1), AR(2), BranchLoss(3, 1), BranchLoss(3, 2), BranchLoss(4, 1), BranchLoss(4, 2))
                    Case Else : GetDivergingTeeRoundLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(2), AR(3), BranchLoss(3, 2), BranchLoss(3, 3), BranchLoss(4, 2), BranchLoss(4, 3))
                End Select
            Case Else
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetDivergingTeeRoundLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(1), AR(2), BranchLoss(4, 1), BranchLoss(4, 2), BranchLoss(5, 1), BranchLoss(5, 2))
                    Case Else : GetDivergingTeeRoundLoss_45 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(2), AR(3), BranchLoss(4, 2), BranchLoss(4, 3), BranchLoss(5, 2), BranchLoss(5, 3))
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Diverging-tee table for 60 degrees on the same grid; its FlowRatio 0 row is 1.0 in every
    ''' column.
    ''' </summary>
    Private Function GetDivergingTeeRoundLoss_60(ByRef FlowRatio As Single, ByRef AreaRatio As Single) As Single
        Dim FR(5) As Single
        Dim AR(3) As Single
        Dim BranchLoss(5, 3) As Single

        FR(1) = 0.0 : FR(2) = 0.1 : FR(3) = 0.3 : FR(4) = 0.6 : FR(5) = 1.0
        AR(1) = 0.122 : AR(2) = 0.34 : AR(3) = 1.0

        BranchLoss(1, 1) = 1.0 : BranchLoss(1, 2) = 1.0 : BranchLoss(1, 3) = 1.0
        BranchLoss(2, 1) = 0.9 : BranchLoss(2, 2) = 0.77 : BranchLoss(2, 3) = 0.84
        BranchLoss(3, 1) = 2.7 : BranchLoss(3, 2) = 0.6 : BranchLoss(3, 3) = 0.67
        BranchLoss(4, 1) = 12.0 : BranchLoss(4, 2) = 1.1 : BranchLoss(4, 3) = 0.53
        BranchLoss(5, 1) = 36.7 : BranchLoss(5, 2) = 3.16 : BranchLoss(5, 3) = 0.62

        Select Case FlowRatio
            Case Is < FR(2)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetDivergingTeeRoundLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(1), AR(2), BranchLoss(1, 1), BranchLoss(1, 2), BranchLoss(2, 1), BranchLoss(2, 2))
                    Case Else : GetDivergingTeeRoundLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(2), AR(3), BranchLoss(1, 2), BranchLoss(1, 3), BranchLoss(2, 2), BranchLoss(2, 3))
                End Select

            Case Is < FR(3)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetDivergingTeeRoundLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(1), AR(2), BranchLoss(2, 1), BranchLoss(2, 2), BranchLoss(3, 1), BranchLoss(3, 2))
                    Case Else : GetDivergingTeeRoundLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(2), AR(3), BranchLoss(2, 2), BranchLoss(2, 3), BranchLoss(3, 2), BranchLoss(3, 3))
                End Select

            Case Is < FR(4)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetDivergingTeeRoundLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(1), AR(2), BranchLoss(3, 1), BranchLoss(3, 2), BranchLoss(4, 1), BranchLoss(4, 2))
                    Case Else : GetDivergingTeeRoundLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(2), AR(3), BranchLoss(3, 2), BranchLoss(3, 3), BranchLoss(4, 2), BranchLoss(4, 3))
                End Select
            Case Else
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetDivergingTeeRoundLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(1), AR(2), BranchLoss(4, 1), BranchLoss(4, 2), BranchLoss(5, 1), BranchLoss(5, 2))
                    Case Else : GetDivergingTeeRoundLoss_60 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(2), AR(3), BranchLoss(4, 2), BranchLoss(4, 3), BranchLoss(5, 2), BranchLoss(5, 3))
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Diverging-tee table for 90 degrees. Unlike the 45 and 60 degree tables, its FlowRatio 0 row
    ''' is not uniform (1.0, 1.1, 1.0), so AreaRatio still matters at zero flow ratio.
    ''' </summary>
    Private Function GetDivergingTeeRoundLoss_90(ByRef FlowRatio As Single, ByRef AreaRatio As Single) As Single
        Dim FR(5) As Single
        Dim AR(3) As Single
        Dim BranchLoss(5, 3) As Single

        FR(1) = 0.0 : FR(2) = 0.1 : FR(3) = 0.3 : FR(4) = 0.6 : FR(5) = 1.0
        AR(1) = 0.122 : AR(2) = 0.34 : AR(3) = 1.0

        BranchLoss(1, 1) = 1.0 : BranchLoss(1, 2) = 1.1 : BranchLoss(1, 3) = 1.0
        BranchLoss(2, 1) = 1.2 : BranchLoss(2, 2) = 1.15 : BranchLoss(2, 3) = 0.85
        BranchLoss(3, 1) = 4.0 : BranchLoss(3, 2) = 1.42 : BranchLoss(3, 3) = 0.77
        BranchLoss(4, 1) = 17.8 : BranchLoss(4, 2) = 2.65 : BranchLoss(4, 3) = 0.78
        BranchLoss(5, 1) = 53.0 : BranchLoss(5, 2) = 6.3 : BranchLoss(5, 3) = 1.0

        Select Case FlowRatio
            Case Is < FR(2)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetDivergingTeeRoundLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(1), AR(2), BranchLoss(1, 1), BranchLoss(1, 2), BranchLoss(2, 1), BranchLoss(2, 2))
                    Case Else : GetDivergingTeeRoundLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(1), FR(2), AR(2), AR(3), BranchLoss(1, 2), BranchLoss(1, 3), BranchLoss(2, 2), BranchLoss(2, 3))
                End Select

            Case Is < FR(3)
                Select Case AreaRatio
                    Case Is < AR(2)
                        ' For FlowRatio 0.2 and AreaRatio 0.2 the cell corners are 1.2, 1.15, 4.0
                        ' and 1.42.
                        GetDivergingTeeRoundLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(1), AR(2), BranchLoss(2, 1), BranchLoss(2, 2), BranchLoss(3, 1), BranchLoss(3, 2))
                    Case Else : GetDivergingTeeRoundLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(2), FR(3), AR(2), AR(3), BranchLoss(2, 2), BranchLoss(2, 3), BranchLoss(3, 2), BranchLoss(3, 3))
                End Select

            Case Is < FR(4)
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetDivergingTeeRoundLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(1), AR(2), BranchLoss(3, 1), BranchLoss(3, 2), BranchLoss(4, 1), BranchLoss(4, 2))
                    Case Else : GetDivergingTeeRoundLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(3), FR(4), AR(2), AR(3), BranchLoss(3, 2), BranchLoss(3, 3), BranchLoss(4, 2), BranchLoss(4, 3))
                End Select
            Case Else
                Select Case AreaRatio
                    Case Is < AR(2)
                        GetDivergingTeeRoundLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(1), AR(2), BranchLoss(4, 1), BranchLoss(4, 2), BranchLoss(5, 1), BranchLoss(5, 2))
                    Case Else : GetDivergingTeeRoundLoss_90 = InterpolateY_2D(FlowRatio, AreaRatio, FR(4), FR(5), AR(2), AR(3), BranchLoss(4, 2), BranchLoss(4, 3), BranchLoss(5, 2), BranchLoss(5, 3))
                End Select

        End Select
    End Function

    ''' <summary>
    ''' Returns a coefficient keyed on FlowRatio / AreaRatio and on AreaRatio itself. It computes
    ''' one result for 60 degrees and below and another for 90 degrees, then blends them by Angle in
    ''' between. AreaRatio must be non-zero because it divides FlowRatio in every lookup.
    ''' </summary>
    Public Function K_DivergingAreaChange(ByRef FlowRatio As Single, ByRef AreaRatio As Single, ByRef Angle As Single) As Single
        ' Breakpoints of FlowRatio / AreaRatio from 0 to 2.0, spaced 0.1 up to 0.6 and 0.2 after
        ' that.
        Dim AR(14) As Single
        ' AreaRatio breakpoints, one for each of the five rows of KBeta.
        Dim FAR(5) As Single
        ' KBeta(row, column) is the value at FAR(row) and AR(column). The first three columns are
        ' equal across rows, so AreaRatio makes no difference while the ratio stays below 0.2.
        Dim KBeta(5, 14) As Single
        Dim Kb As Integer
        Dim KBeta_60, KBeta_45 As Single

        AR(1) = 0.0 : AR(2) = 0.1 : AR(3) = 0.2 : AR(4) = 0.3 : AR(5) = 0.4 : AR(6) = 0.5 : AR(7) = 0.6 : AR(8) = 0.8 : AR(9) = 1.0 : AR(10) = 1.2 : AR(11) = 1.4 : AR(12) = 1.6 : AR(13) = 1.8 : AR(14) = 2.0
        FAR(1) = 0.4 : FAR(2) = 0.5 : FAR(3) = 0.6 : FAR(4) = 0.7 : FAR(5) = 0.8

        KBeta(1, 1) = 1.0 : KBeta(2, 1) = 1.0 : KBeta(3, 1) = 1.0 : KBeta(4, 1) = 1.0 : KBeta(5, 1) = 1.0
        KBeta(1, 2) = 0.81 : KBeta(2, 2) = 0.81 : KBeta(3, 2) = 0.81 : KBeta(4, 2) = 0.81 : KBeta(5, 2) = 0.81
        KBeta(1, 3) = 0.64 : KBeta(2, 3) = 0.64 : KBeta(3, 3) = 0.64 : KBeta(4, 3) = 0.64 : KBeta(5, 3) = 0.64
        KBeta(1, 4) = 0.5 : KBeta(2, 4) = 0.52 : KBeta(3, 4) = 0.52 : KBeta(4, 4) = 0.5 : KBeta(5, 4) = 0.5
        KBeta(1, 5) = 0.36 : KBeta(2, 5) = 0.4 : KBeta(3, 5) = 0.38 : KBeta(4, 5) = 0.37 : KBeta(5, 5) = 0.36
        KBeta(1, 6) = 0.25 : KBeta(2, 6) = 0.3 : KBeta(3, 6) = 0.28 : KBeta(4, 6) = 0.27 : KBeta(5, 6) = 0.25
        KBeta(1, 7) = 0.16 : KBeta(2, 7) = 0.23 : KBeta(3, 7) = 0.2 : KBeta(4, 7) = 0.18 : KBeta(5, 7) = 0.16
        KBeta(1, 8) = 0.04 : KBeta(2, 8) = 0.17 : KBeta(3, 8) = 0.1 : KBeta(4, 8) = 0.07 : KBeta(5, 8) = 0.04
        KBeta(1, 9) = 0.0 : KBeta(2, 9) = 0.2 : KBeta(3, 9) = 0.1 : KBeta(4, 9) = 0.05 : KBeta(5, 9) = 0.0
        KBeta(1, 10) = 0.07 : KBeta(2, 10) = 0.36 : KBeta(3, 10) = 0.21 : KBeta(4, 10) = 0.14 : KBeta(5, 10) = 0.07
        KBeta(1, 11) = 0.39 : KBeta(2, 11) = 0.79 : KBeta(3, 11) = 0.59 : KBeta(4, 11) = 0.39 : KBeta(5, 11) = 0.14
        KBeta(1, 12) = 0.9 : KBeta(2, 12) = 1.4 : KBeta(3, 12) = 1.16 : KBeta(4, 12) = 0.64 : KBeta(5, 12) = 0.21
        KBeta(1, 13) = 1.78 : KBeta(2, 13) = 2.44 : KBeta(3, 13) = 1.73 : KBeta(4, 13) = 0.89 : KBeta(5, 13) = 0.28
        KBeta(1, 14) = 3.2 : KBeta(2, 14) = 4.0 : KBeta(3, 14) = 2.3 : KBeta(4, 14) = 1.14 : KBeta(5, 14) = 0.35

        ' The loop stops at the first AR(Kb) that exceeds the ratio, so AR(Kb - 1) and AR(Kb)
        ' bracket it. Starting at 2 keeps Kb - 1 a valid index. Stopping at 14 sends any ratio
        ' from 1.8 upward to the last interval, which extrapolates above 2.0.
        Kb = 2
        Do
            If FlowRatio / AreaRatio < AR(Kb) Then Exit Do
            Kb = Kb + 1
            If Kb = 14 Then Exit Do
        Loop

        ' The 60 degree result always reads row 1 (FAR 0.4), whatever AreaRatio is. For FlowRatio
        ' 0.35 and AreaRatio 0.5 the ratio is 0.7 and Kb ends at 8, so this is halfway between
        ' 0.16 and 0.04, giving 0.10.
        KBeta_60 = Interpolate_Y((FlowRatio / AreaRatio), AR(Kb - 1), AR(Kb), KBeta(1, Kb - 1), KBeta(1, Kb))

        ' The 90 degree result also interpolates across AreaRatio rows. At or below 0.4 it uses
        ' row 1 alone, and between 0.4 and 0.8 it uses the two rows around AreaRatio. In the
        ' example above, AreaRatio 0.5 sits on FAR(2), so the result is halfway between 0.23 and
        ' 0.17, giving 0.20.
        Select Case AreaRatio
            Case Is <= 0.4! : KBeta_45 = Interpolate_Y((FlowRatio / AreaRatio), AR(Kb - 1), AR(Kb), KBeta(1, Kb - 1), KBeta(1, Kb))
            Case Is <= 0.5! : KBeta_45 = InterpolateY_2D((FlowRatio / AreaRatio), AreaRatio, AR(Kb - 1), AR(Kb), FAR(1), FAR(2), KBeta(1, Kb - 1), KBeta(2, Kb - 1), KBeta(1, Kb), KBeta(2, Kb))
            Case Is <= 0.6! : KBeta_45 = InterpolateY_2D((FlowRatio / AreaRatio), AreaRatio, AR(Kb - 1), AR(Kb), FAR(2), FAR(3), KBeta(2, Kb - 1), KBeta(3, Kb - 1), KBeta(2, Kb), KBeta(3, Kb))
            Case Is <= 0.7! : KBeta_45 = InterpolateY_2D((FlowRatio / AreaRatio), AreaRatio, AR(Kb - 1), AR(Kb), FAR(3), FAR(4), KBeta(3, Kb - 1), KBeta(4, Kb - 1), KBeta(3, Kb), KBeta(4, Kb))
            ' Using "less than" here sends AreaRatio exactly 0.8 to Case Else, which reads row 5
            ' directly and gives the same value the interpolation would reach at that edge.
            Case Is < 0.8! : KBeta_45 = InterpolateY_2D((FlowRatio / AreaRatio), AreaRatio, AR(Kb - 1), AR(Kb), FAR(4), FAR(5), KBeta(4, Kb - 1), KBeta(5, Kb - 1), KBeta(4, Kb), KBeta(5, Kb))
            Case Else : KBeta_45 = Interpolate_Y((FlowRatio / AreaRatio), AR(Kb - 1), AR(Kb), KBeta(5, Kb - 1), KBeta(5, Kb))
        End Select

        ' Angles up to 60 return the 60 degree value and exactly 90 returns the 90 degree value.
        ' Any other angle, including one above 90, is placed on the 60 to 90 line, so the example
        ' at Angle 75 gives 0.15.
        If Angle <= 60 Then
            K_DivergingAreaChange = KBeta_60
        ElseIf Angle = 90 Then
            K_DivergingAreaChange = KBeta_45
        Else
            K_DivergingAreaChange = Interpolate_Y(Angle, 60.0, 90.0, KBeta_60, KBeta_45)
        End If

    End Function


    ''' <summary>
    ''' Returns a coefficient from a 5 by 4 table over Angle (rows at 15, 30, 45, 60 and 90 degrees)
    ''' and AreaRatio (columns at 0.1, 0.2, 0.33 and 0.5), interpolated on both axes within the cell
    ''' around the point.
    ''' </summary>
    Public Function KsDPrime(ByRef AreaRatio As Single, ByRef Angle As Single) As Single
        Dim AngR(5) As Single
        Dim AR(4) As Single
        ' BREF(angle row, area column). The 15 and 30 degree rows are identical, so below 30
        ' degrees Angle changes nothing within an area interval.
        Dim BREF(5, 4) As Single


        AngR(1) = 15
        AngR(2) = 30
        AngR(3) = 45
        AngR(4) = 60
        AngR(5) = 90

        AR(1) = 0.1
        AR(2) = 0.2
        AR(3) = 0.33
        AR(4) = 0.5

        BREF(1, 1) = 0
        BREF(1, 2) = 0
        BREF(1, 3) = 0.14
        BREF(1, 4) = 0.4

        BREF(2, 1) = 0
        BREF(2, 2) = 0
        BREF(2, 3) = 0.14
        BREF(2, 4) = 0.4

        BREF(3, 1) = 0.05
        BREF(3, 2) = 0.14
        BREF(3, 3) = 0.14
        BREF(3, 4) = 0.3

        BREF(4, 1) = 0
        BREF(4, 2) = 0
        BREF(4, 3) = 0.1
        BREF(4, 4) = 0.25

        BREF(5, 1) = 0
        BREF(5, 2) = 0.1
        BREF(5, 3) = 0.2
        BREF(5, 4) = 0.25

        ' AreaRatio is split at 0.2 and 0.33. Anything below 0.2, including under 0.1, uses the
        ' 0.1..0.2 columns. Anything from 0.33 up, including above 0.5, uses the 0.33..0.5 columns
        ' and may extrapolate.
        Select Case AreaRatio
            Case Is < AR(2)
                Select Case Angle
                    ' Small area ratios return 0 below 30 degrees instead of interpolating; the
                    ' table's 15 and 30 degree entries in the first two columns are 0 anyway.
                    Case Is < AngR(2) : KsDPrime = 0
                    ' Angles split at 30, 45 and 60; from 60 up the 60..90 rows are used, so
                    ' angles over 90 extrapolate.
                    Case Is < AngR(3) : KsDPrime = InterpolateY_2D(AreaRatio, Angle, AR(1), AR(2), AngR(2), AngR(3), BREF(2, 1), BREF(3, 1), BREF(2, 2), BREF(3, 2))
                    Case Is < AngR(4) : KsDPrime = InterpolateY_2D(AreaRatio, Angle, AR(1), AR(2), AngR(3), AngR(4), BREF(3, 1), BREF(4, 1), BREF(3, 2), BREF(4, 2))
                    Case Else : KsDPrime = InterpolateY_2D(AreaRatio, Angle, AR(1), AR(2), AngR(4), AngR(5), BREF(4, 1), BREF(5, 1), BREF(4, 2), BREF(5, 2))
                End Select

            Case Is < AR(3)
                Select Case Angle
                    Case Is < AngR(2) : KsDPrime = InterpolateY_2D(AreaRatio, Angle, AR(2), AR(3), AngR(1), AngR(2), BREF(1, 2), BREF(2, 2), BREF(1, 3), BREF(2, 3))
                    Case Is < AngR(3) : KsDPrime = InterpolateY_2D(AreaRatio, Angle, AR(2), AR(3), AngR(2), AngR(3), BREF(2, 2), BREF(3, 2), BREF(2, 3), BREF(3, 3))
                    Case Is < AngR(4) : KsDPrime = InterpolateY_2D(AreaRatio, Angle, AR(2), AR(3), AngR(3), AngR(4), BREF(3, 2), BREF(4, 2), BREF(3, 3), BREF(4, 3))
                    Case Else : KsDPrime = InterpolateY_2D(AreaRatio, Angle, AR(2), AR(3), AngR(4), AngR(5), BREF(4, 2), BREF(5, 2), BREF(4, 3), BREF(5, 3))
                End Select

            Case Else
                Select Case Angle
                    Case Is < AngR(2) : KsDPrime = InterpolateY_2D(AreaRatio, Angle, AR(3), AR(4), AngR(1), AngR(2), BREF(1, 3), BREF(2, 3), BREF(1, 4), BREF(2, 4))
                    Case Is < AngR(3) : KsDPrime = InterpolateY_2D(AreaRatio, Angle, AR(3), AR(4), AngR(2), AngR(3), BREF(2, 3), BREF(3, 3), BREF(2, 4), BREF(3, 4))
                    Case Is < AngR(4) : KsDPrime = InterpolateY_2D(AreaRatio, Angle, AR(3), AR(4), AngR(3), AngR(4), BREF(3, 3), BREF(4, 3), BREF(3, 4), BREF(4, 4))
                    ' For AreaRatio 0.33 and Angle 75, AreaRatio sits on the 0.33 column, so the
                    ' result is halfway between 0.1 and 0.2, giving 0.15.
                    Case Else : KsDPrime = InterpolateY_2D(AreaRatio, Angle, AR(3), AR(4), AngR(4), AngR(5), BREF(4, 3), BREF(5, 3), BREF(4, 4), BREF(5, 4))
                End Select
        End Select
    End Function


  ''' <summary>
  ''' Returns a coefficient from Angle alone by interpolating between 0.04, 0.16, 0.36, 0.64 and 1.0
  ''' at 15, 30, 45, 60 and 90 degrees. Angles below 15 or above 90 extrapolate from the end
  ''' intervals. Angle has no declared type, so it is passed as Object. For example, Angle 50 gives
  ''' 0.36 + 0.28 / 3, about 0.453.
  ''' </summary>
  Public Function KsPrime(ByRef Angle) As Single

    Select Case Angle
      Case Is < 30 : KsPrime = Interpolate_Y(Angle, 15.0!, 30.0!, 0.04, 0.16)
      Case Is < 45 : KsPrime = Interpolate_Y(Angle, 30.0!, 45.0!, 0.16, 0.36)
      Case Is < 60 : KsPrime = Interpolate_Y(Angle, 45.0!, 60.0!, 0.36, 0.64)
      Case Else : KsPrime = Interpolate_Y(Angle, 60.0!, 90.0!, 0.64, 1.0)
    End Select

  End Function


  ''' <summary>
  ''' Returns 0 for AreaRatio below 0.2 and for small angles. Otherwise it interpolates on AreaRatio
  ''' and Angle inside one of three fixed cells whose corner values are written inline.
  ''' </summary>
  Public Function Kss(ByRef AreaRatio As Single, ByRef Angle As Single) As Single

    Select Case AreaRatio

      Case Is < 0.2! : Kss = 0.0
      Case Is < 0.33!
        Select Case Angle
          Case Is < 60.0 : Kss = 0.0!
          ' Corners are 0 at (0.2, 60) and (0.33, 60), 0.1 at (0.2, 90) and 0.2 at (0.33, 90).
          ' AreaRatio 0.2 at 75 degrees therefore gives 0.05.
          Case Else : Kss = InterpolateY_2D(AreaRatio, Angle, 0.2!, 0.33!, 60.0!, 90.0!, 0.0!, 0.1, 0.0!, 0.2)
        End Select

      ' From AreaRatio 0.33 upward the cells span 0.33..0.5, so larger area ratios extrapolate.
      Case Else
        Select Case Angle
          Case Is < 45.0 : Kss = 0.0
          ' Only the (0.5, 60) corner is non-zero here. The result rises from 0 at 45 degrees to
          ' 0.1 at AreaRatio 0.5 and 60 degrees, which matches the next cell's value at that
          ' corner.
          Case Is < 60.0 : Kss = InterpolateY_2D(AreaRatio, Angle, 0.33!, 0.5!, 45.0!, 60.0!, 0.0!, 0.0!, 0.0, 0.1)
          ' At (0.33, 90) this cell gives 0.2, the same as the smaller-area cell gives there, so
          ' the result is continuous across AreaRatio 0.33 at 90 degrees.
          Case Else : Kss = InterpolateY_2D(AreaRatio, Angle, 0.33!, 0.5!, 60.0!, 90.0!, 0.0!, 0.2, 0.1, 0.25)
        End Select
    End Select

  End Function

  ''' <summary>
  ''' Piecewise value: 0.4 when AreaRatio is at most 0.4. Otherwise it is a line in FlowRatio
  ''' through zero at 0.5, with slope 4 below that point and slope 0.6 above it, so the two pieces
  ''' meet. FlowRatio 0.25 gives -1.0 and FlowRatio 0.75 gives 0.15.
  ''' </summary>
  Public Function TAU(ByRef FlowRatio As Single, ByRef AreaRatio As Single) As Single
    If AreaRatio <= 0.4! Then
      TAU = 0.4
    ElseIf AreaRatio > 0.4! And FlowRatio <= 0.5 Then
      TAU = 2.0! * (2.0! * FlowRatio - 1)
    Else
      TAU = 0.3 * (2.0! * FlowRatio - 1)
    End If
  End Function

    ''' <summary>
    ''' Converging-tee branch coefficient at any angle. Angles below 60 blend the 45 and 60 degree
    ''' tables by Angle, and angles from 60 up blend the 60 and 90 degree tables. Each call makes
    ''' two full table lookups; angles under 45 or over 90 extrapolate from the nearer pair.
    ''' </summary>
    Public Function TeeConvergeBranchRoundData(ByRef FlowRatio As Single, ByRef AreaRatio As Single, ByRef Angle As Single) As Single
        Dim B1, B2 As Single

        Select Case Angle
            Case Is < 60
                B1 = GetConvTeeRoundBranchLoss_45(FlowRatio, AreaRatio)
                B2 = GetConvTeeRoundBranchLoss_60(FlowRatio, AreaRatio)
                TeeConvergeBranchRoundData = Interpolate_Y(Angle, 45.0, 60.0, B1, B2)
            ' At exactly 60 degrees this branch starts from the 60 degree table value, the same
            ' value the first branch approaches, so the two angle ranges join there.
            Case Else
                B1 = GetConvTeeRoundBranchLoss_60(FlowRatio, AreaRatio)
                B2 = GetConvTeeRoundBranchLoss_90(FlowRatio, AreaRatio)
                TeeConvergeBranchRoundData = Interpolate_Y(Angle, 60.0, 90.0, B1, B2)
        End Select

    End Function

    ''' <summary>
    ''' Straight-run counterpart of the branch method, with the same split at 60 degrees and the
    ''' same 45/60 and 60/90 table pairs.
    ''' </summary>
    Public Function TeeConvergeStraightRoundData(ByRef FlowRatio As Single, ByRef AreaRatio As Single, ByRef Angle As Single) As Single

        Dim B1, B2 As Single

        Select Case Angle
            Case Is < 60
                B1 = GetConvTeeRoundStraitLoss_45(FlowRatio, AreaRatio)
                B2 = GetConvTeeRoundStraitLoss_60(FlowRatio, AreaRatio)
                TeeConvergeStraightRoundData = Interpolate_Y(Angle, 45.0, 60.0, B1, B2)
            Case Else
                B1 = GetConvTeeRoundStraitLoss_60(FlowRatio, AreaRatio)
                B2 = GetConvTeeRoundStraitLoss_90(FlowRatio, AreaRatio)
                TeeConvergeStraightRoundData = Interpolate_Y(Angle, 60.0, 90.0, B1, B2)
        End Select

    End Function

    ''' <summary>
    ''' Diverging-tee coefficient, blended between the 45/60 or 60/90 diverging tables in the same
    ''' way. With FlowRatio 0 it returns 0.9 at 45 degrees and 1.0 at 60 degrees.
    ''' </summary>
    Public Function TeeDivergeRoundData(ByRef FlowRatio As Single, _
                              ByRef AreaRatio As Single, _
                              ByRef Angle As Single) As Single

        Dim B1, B2 As Single

        Select Case Angle
            Case Is < 60
                B1 = GetDivergingTeeRoundLoss_45(FlowRatio, AreaRatio)
                B2 = GetDivergingTeeRoundLoss_60(FlowRatio, AreaRatio)
                TeeDivergeRoundData = Interpolate_Y(Angle, 45.0, 60.0, B1, B2)
            Case Else
                B1 = GetDivergingTeeRoundLoss_60(FlowRatio, AreaRatio)
                B2 = GetDivergingTeeRoundLoss_90(FlowRatio, AreaRatio)
                TeeDivergeRoundData = Interpolate_Y(Angle, 60.0, 90.0, B1, B2)
        End Select

    End Function

  ''' <summary>
  ''' Returns a coefficient from VelRatio using an 11-point table. The spacing is 0.1 up to 0.2, 0.2
  ''' up to 1.6, and 0.4 for the last step to 2.0.
  ''' </summary>
  Private Function ZetaPrime(ByVal VelRatio As Single) As Single

    Dim TempArray(1, 10) As Single
    Dim Kb As Integer

    ' TempArray(0, i) holds the VelRatio breakpoints and TempArray(1, i) the matching values.
    TempArray(0, 0) = 0.0 : TempArray(1, 0) = 1.0
    TempArray(0, 1) = 0.1 : TempArray(1, 1) = 1.0
    TempArray(0, 2) = 0.2 : TempArray(1, 2) = 1.01
    TempArray(0, 3) = 0.4 : TempArray(1, 3) = 1.05
    TempArray(0, 4) = 0.6 : TempArray(1, 4) = 1.11
    TempArray(0, 5) = 0.8 : TempArray(1, 5) = 1.19
    TempArray(0, 6) = 1.0 : TempArray(1, 6) = 1.3
    TempArray(0, 7) = 1.2 : TempArray(1, 7) = 1.43
    TempArray(0, 8) = 1.4 : TempArray(1, 8) = 1.59
    TempArray(0, 9) = 1.6 : TempArray(1, 9) = 1.77
    TempArray(0, 10) = 2.0 : TempArray(1, 10) = 2.2

    ' The loop stops at the first breakpoint at or above VelRatio, or at index 10. A value on a
    ' breakpoint uses the interval ending there, and anything above 1.6 uses the 1.6..2.0
    ' interval, extrapolating past 2.0.
    Kb = 0
    Do
      If VelRatio <= TempArray(0, Kb) Then Exit Do
      Kb = Kb + 1
      If Kb = 10 Then Exit Do
    Loop
    ' Kb stays 0 only when VelRatio is 0 or negative, where there is no lower neighbour, so the
    ' first value 1.0 is returned.
    If Kb = 0 Then
      ZetaPrime = TempArray(1, 0)
    Else
      ' VelRatio 0.5 stops at Kb = 4 and lies halfway between 0.4 and 0.6, giving halfway between
      ' 1.05 and 1.11, which is 1.08.
      ZetaPrime = Interpolate_Y(VelRatio, TempArray(0, Kb - 1), TempArray(0, Kb), TempArray(1, Kb - 1), TempArray(1, Kb))
    End If

  End Function

    ''' <summary>
    ''' Interpolates between the four corners of one table cell: first along X at Y1 and at Y2,
    ''' then along Y between the two. Z11 is the value at (X1, Y1), Z12 at (X1, Y2), Z21 at (X2, Y1)
    ''' and Z22 at (X2, Y2). A point outside the cell extrapolates.
    ''' </summary>
    Private Function InterpolateY_2D(ByVal X As Single, ByVal Y As Single, ByVal X1 As Single, ByVal X2 As Single, ByVal Y1 As Single, ByVal Y2 As Single, ByVal Z11 As Single, ByVal Z12 As Single, ByVal Z21 As Single, ByVal Z22 As Single) As Single
        Dim ZAtY1 As Single
        Dim ZAtY2 As Single

        ' With corners 0, 0.1, 0 and 0.2 and a point at X1 halfway between Y1 and Y2, ZAtY1 is 0,
        ' ZAtY2 is 0.1 and the result is 0.05, the Kss case traced above.
        ZAtY1 = Interpolate_Y(X, X1, X2, Z11, Z21)
        ZAtY2 = Interpolate_Y(X, X1, X2, Z12, Z22)
        InterpolateY_2D = Interpolate_Y(Y, Y1, Y2, ZAtY1, ZAtY2)
    End Function

End Module
