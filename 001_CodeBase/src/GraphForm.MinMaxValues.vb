' Turns a raw data range into rounded axis ends, a major tick spacing and a smaller secondary step
' for a chart axis. The one method works only through its ByRef arguments and local variables, so
' it keeps no state between calls. It first picks a case from the signs and spread of the two
' values. It then scales each end by a signed power of ten and snaps the leading ratio onto a
' fixed list of round multiples. Each case also picks a division count, which the closing block
' turns into a spacing before halving that spacing for the last output.
Imports C1.Win.C1FlexGrid


Imports EGIS.ShapeFileLib
Imports Northwoods.Go
Imports Northwoods.Go.Layout
Imports Northwoods.Go.Serialization
Imports Northwoods.Go.Models
Imports Northwoods.Go.Tools
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command
Imports C1.C1Report
Imports C1.Win.C1Chart
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports MatLibArrow6.MatLib
Imports System.Web


Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.API.Native

Partial Friend Class GraphForm
	Inherits UserControl


	''' <summary>
	''' On entry minVal and maxVal hold the data extremes. On return they hold the axis ends,
	''' maxTick holds the distance between major ticks rather than a count, and minT holds a value
	''' derived from half that distance. The incoming values of maxTick and minT are never read.
	''' </summary>
	Public Sub SetMinMaxVals(ByRef minVal As Double, ByRef maxVal As Double, ByRef minT As Double, ByRef maxTick As Double)
		' maxMax and minMin collect the rounded axis ends. maxMag and minMag are signed powers of
		' ten, so -470 gives -100 and 0.047 gives 0.01.
		Dim maxMax, minMin, maxMag, minMag, valDif As Double
		valDif = maxVal - minVal
		Dim lik As Integer
		Dim prvMaxTick As Double


		' maxTick holds a division count until the closing block, and each branch below replaces
		' this 4 before it is read.
		maxTick = 4

		'--------z>m---------- 
		If (valDif > minVal And minVal >= 0) Or (minVal = maxVal And minVal > 0) Then
			'   -----------#1-----------

			minMin = 0
			' Case #1 takes a non-negative minimum whose spread exceeds it, so maxVal is more than
			' twice minVal, or a single positive value; the axis then starts at zero. Int floors
			' toward negative infinity, so 47 gives 10^1 = 10 and 0.047 gives 10^-2 = 0.01, with
			' the sign of maxVal kept.
			maxMag = 10 ^ Int(Math.Log(Math.Abs(maxVal)) / Math.Log(10)) * Math.Sign(maxVal)

			' The magnitude carries the value's sign, so this ratio lies between 1 and 10; for 47
			' it is 4.7.
			prvMaxTick = Math.Abs(maxVal / maxMag)

			' Inclusive limits let an exact round top stay put: 50 has ratio 5 and keeps maxMax at
			' 50. Each count splits its multiplier into round steps, such as 1.2/6 = 0.2, 1.5/3 =
			' 0.5 and 8/4 = 2. So 0..47 ends as 0..50 with 5 divisions of 10.
			If prvMaxTick <= 1 Then
				maxMax = maxMag
				maxTick = 5
			ElseIf prvMaxTick <= 1.2 Then
				maxMax = 1.2 * maxMag
				maxTick = 6
			ElseIf prvMaxTick <= 1.5 Then
				maxMax = 1.5 * maxMag
				maxTick = 3
			ElseIf prvMaxTick <= 2 Then
				maxMax = 2 * maxMag
				maxTick = 4
			ElseIf prvMaxTick <= 3 Then
				maxMax = 3 * maxMag
				maxTick = 6
			ElseIf prvMaxTick <= 4 Then
				maxMax = 4 * maxMag
				maxTick = 4
			ElseIf prvMaxTick <= 5 Then
				maxMax = 5 * maxMag
				maxTick = 5
			ElseIf prvMaxTick <= 6 Then
				maxMax = 6 * maxMag
				maxTick = 6
			ElseIf prvMaxTick <= 8 Then
				maxMax = 8 * maxMag
				maxTick = 4
			Else
				maxMax = 10 * maxMag
				maxTick = 5
			End If

				'-------z<=m----------    
		ElseIf valDif > Math.Abs(maxVal) And maxVal <= 0 Then

			'-----------#2---------  
			maxMax = 0
			' Case #2 takes a top at or below zero whose spread exceeds its distance from zero, so
			' the axis ends at zero. minMag is negative here, so every multiple below pushes
			' minMin further below zero.
			minMag = 10 ^ Int(Math.Log(Math.Abs(minVal)) / Math.Log(10)) * Math.Sign(minVal)

			prvMaxTick = Math.Abs(minVal / minMag)

			' Limits are strict, so a ratio of exactly 1 still grows to 1.2 and -10 becomes -12.
			' For -47..-3 the ratio 4.7 gives -50 with 5 divisions, which the closing block turns
			' into a spacing of 10.
			If prvMaxTick < 1.2 Then
				minMin = 1.2 * minMag
				maxTick = 6
			ElseIf prvMaxTick < 1.5 Then
				minMin = 1.5 * minMag
				maxTick = 3
			ElseIf prvMaxTick < 2 Then
				minMin = 2 * minMag
				maxTick = 4
			ElseIf prvMaxTick < 3 Then
				minMin = 3 * minMag
				maxTick = 6
			ElseIf prvMaxTick < 4 Then
				minMin = 4 * minMag
				maxTick = 4
			ElseIf prvMaxTick < 5 Then
				minMin = 5 * minMag
				maxTick = 5
			ElseIf prvMaxTick < 6 Then
				minMin = 6 * minMag
				maxTick = 6
			ElseIf prvMaxTick < 8 Then
				minMin = 8 * minMag
				maxTick = 4
			Else
				minMin = 10 * minMag
				maxTick = 4
			End If

 
		Else

			    '-----------#3---------

			maxMag = 10 ^ Int(Math.Log(Math.Abs(maxVal)) / Math.Log(10)) * Math.Sign(maxVal)
			' Case #3 takes every remaining range: ranges that touch or cross zero, positive
			' ranges with maxVal at most twice minVal, and negative ranges with minVal no lower
			' than twice maxVal. Both ends get their own signed power of ten.
			minMag = 10 ^ Int(Math.Log(Math.Abs(minVal)) / Math.Log(10)) * Math.Sign(minVal)

			' The sign is part of each magnitude, so equality means both ends lie in the same
			' decade on the same side of zero.
			If maxMag = minMag Then            'same order of magnitude

				' Rounds the top away from zero. The limits are strict, so an exact ratio of 1.2
				' moves up to 1.5.
				prvMaxTick = Math.Abs(maxVal / maxMag)

				If prvMaxTick < 1.2 Then
					maxMax = 1.2 * maxMag
				ElseIf prvMaxTick < 1.5 Then
					maxMax = 1.5 * maxMag
				ElseIf prvMaxTick < 2 Then
					maxMax = 2 * maxMag
				ElseIf prvMaxTick < 3 Then
					maxMax = 3 * maxMag
				ElseIf prvMaxTick < 4 Then
					maxMax = 4 * maxMag
				ElseIf prvMaxTick < 5 Then
					maxMax = 5 * maxMag
				ElseIf prvMaxTick < 6 Then
					maxMax = 6 * maxMag
				ElseIf prvMaxTick < 8 Then
					maxMax = 8 * maxMag
				Else
					maxMax = 10 * maxMag
				End If

				' Reaching here with minVal above zero means both ends are positive in one decade
				' and maxVal is at most twice minVal.
				If minVal > 0 Then              'this condition means nothing below zero

					prvMaxTick = Math.Abs(minVal / minMag)

					' Rounds the bottom down to the list step at or below its ratio, which is one
					' step below the list used for the top: 32 has ratio 3.2 and becomes 30.
					If prvMaxTick < 1.2 Then    ' 1st way 
						minMin = 1.0 * minMag
					ElseIf prvMaxTick < 1.5 Then
						minMin = 1.2 * minMag
					ElseIf prvMaxTick < 2 Then
						minMin = 1.5 * minMag
					ElseIf prvMaxTick < 3 Then
						minMin = 2 * minMag
					ElseIf prvMaxTick < 4 Then
						minMin = 3 * minMag
					ElseIf prvMaxTick < 5 Then
						minMin = 4 * minMag
					ElseIf prvMaxTick < 6 Then
						minMin = 5 * minMag
					ElseIf prvMaxTick < 8 Then
						minMin = 6 * minMag
					Else
						minMin = 8 * minMag
					End If

					' The span is measured in tenths of maxMag and matched through
					' CommonNumbers.NearRealNumbers. For 32..47 the ends 30 and 50 span 20 = 2.0 ×
					' 10, which gives 4 divisions and, in the closing block, a spacing of 5.
					If CommonNumbers.NearRealNumbers(maxMax - minMin, 0.2 * maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 0.3 * maxMag, 0.99999) Then
						maxTick = 6
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 0.5 * maxMag, 0.99999) Then
						maxTick = 5
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 0.8 * maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 1.0 * maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 1.5 * maxMag, 0.99999) Then
						maxTick = 3
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 1.8 * maxMag, 0.99999) Then
						maxTick = 3
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 2.0 * maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 2.5 * maxMag, 0.99999) Then
						maxTick = 5
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 3.0 * maxMag, 0.99999) Then
						maxTick = 6
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 4.0 * maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 5.0 * maxMag, 0.99999) Then
						maxTick = 5
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 6.0 * maxMag, 0.99999) Then
						maxTick = 6
					Else
						' A span that is not on the list falls back to 4 divisions.
						maxTick = 4 'intended
					End If

				ElseIf Math.Abs(minVal) < maxVal And maxVal > 0 Then

					prvMaxTick = Math.Abs(minVal / minMag)

					If prvMaxTick < 1.2 Then    ' 1st way 
						minMin = 1.2 * minMag
					ElseIf prvMaxTick < 1.5 Then
						minMin = 1.5 * minMag
					ElseIf prvMaxTick < 2 Then
						minMin = 2 * minMag
					ElseIf prvMaxTick < 3 Then
						minMin = 3 * minMag
					ElseIf prvMaxTick < 4 Then
						minMin = 4 * minMag
					ElseIf prvMaxTick < 5 Then
						minMin = 5 * minMag
					ElseIf prvMaxTick < 6 Then
						minMin = 6 * minMag
					ElseIf prvMaxTick < 8 Then
						minMin = 8 * minMag
					Else
						minMin = 10 * minMag
					End If

					If CommonNumbers.NearRealNumbers(maxMax, maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 1.2 * maxMag, 0.99999) Then
						maxTick = 12
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 1.5 * maxMag, 0.99999) Then
						maxTick = 6
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 2 * maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 3 * maxMag, 0.99999) Then
						maxTick = 6
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 4 * maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 5 * maxMag, 0.99999) Then
						maxTick = 5
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 6 * maxMag, 0.99999) Then
						maxTick = 6
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 8 * maxMag, 0.99999) Then
						maxTick = 8
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 10 * maxMag, 0.99999) Then
						maxTick = 5
					Else
						maxTick = 4  '->these intervals are hard to make happen and look good why???
					End If

				ElseIf Math.Abs(minVal) > Math.Abs(maxVal) And maxVal > 0 Then

					prvMaxTick = Math.Abs(minVal / minMag)

					If prvMaxTick < 1.2 Then    ' 1st way 
						minMin = 1.2 * minMag
					ElseIf prvMaxTick < 1.5 Then
						minMin = 1.5 * minMag
					ElseIf prvMaxTick < 2 Then
						minMin = 2 * minMag
					ElseIf prvMaxTick < 3 Then
						minMin = 3 * minMag
					ElseIf prvMaxTick < 4 Then
						minMin = 4 * minMag
					ElseIf prvMaxTick < 5 Then
						minMin = 5 * minMag
					ElseIf prvMaxTick < 6 Then
						minMin = 6 * minMag
					ElseIf prvMaxTick < 8 Then
						minMin = 8 * minMag
					Else
						minMin = 10 * minMag
					End If

					maxMax = -minMin

					If CommonNumbers.NearRealNumbers(maxMax, maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 1.2 * maxMag, 0.99999) Then
						maxTick = 12
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 1.5 * maxMag, 0.99999) Then
						maxTick = 6
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 2 * maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 3 * maxMag, 0.99999) Then
						maxTick = 6
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 4 * maxMag, 0.99999) Then
						maxTick = 8
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 5 * maxMag, 0.99999) Then
						maxTick = 5
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 6 * maxMag, 0.99999) Then
						maxTick = 6
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 8 * maxMag, 0.99999) Then
						maxTick = 8
					ElseIf CommonNumbers.NearRealNumbers(maxMax, 10 * maxMag, 0.99999) Then
						maxTick = 5
					Else
						maxTick = 4
					End If

				Else

					' Both ends negative in one decade reach this block, as with -47..-32, where
					' minMin becomes 5 × -10 = -50.
					prvMaxTick = Math.Abs(minVal / minMag)

					If prvMaxTick < 1.2 Then    ' 1st way 
						minMin = 1.2 * minMag
					ElseIf prvMaxTick < 1.5 Then
						minMin = 1.5 * minMag
					ElseIf prvMaxTick < 2 Then
						minMin = 2 * minMag
					ElseIf prvMaxTick < 3 Then
						minMin = 3 * minMag
					ElseIf prvMaxTick < 4 Then
						minMin = 4 * minMag
					ElseIf prvMaxTick < 5 Then
						minMin = 5 * minMag
					ElseIf prvMaxTick < 6 Then
						minMin = 6 * minMag
					ElseIf prvMaxTick < 8 Then
						minMin = 8 * minMag
					Else
						minMin = 10 * minMag
					End If

					' Recomputes the top toward zero and replaces the value rounded away from zero
					' above, so -32 becomes 3 × -10 = -30.
					prvMaxTick = Math.Abs(maxVal / maxMag)

					If prvMaxTick < 1.2 Then   ' 1st way 
						maxMax = 1 * maxMag
					ElseIf prvMaxTick < 1.5 Then
						maxMax = 1.2 * maxMag
					ElseIf prvMaxTick < 2 Then
						maxMax = 1.5 * maxMag
					ElseIf prvMaxTick < 3 Then
						maxMax = 2 * maxMag
					ElseIf prvMaxTick < 4 Then
						maxMax = 3 * maxMag
					ElseIf prvMaxTick < 5 Then
						maxMax = 4 * maxMag
					ElseIf prvMaxTick < 6 Then
						maxMax = 5 * maxMag
					ElseIf prvMaxTick < 8 Then
						maxMax = 6 * maxMag
					Else
						maxMax = 8 * maxMag
					End If

					' The span and maxMag are both negative, so the multiples still line up: -50
					' minus -30 is -20 = 2.0 × -10, which gives 4 divisions of 5.
					If CommonNumbers.NearRealNumbers(minMin - maxMax, 0.2 * maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 0.3 * maxMag, 0.99999) Then
						maxTick = 6
					ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 0.5 * maxMag, 0.99999) Then
						maxTick = 5
					ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 0.8 * maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 1.0 * maxMag, 0.99999) Then
						maxTick = 5
					ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 1.5 * maxMag, 0.99999) Then
						maxTick = 3
					ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 1.8 * maxMag, 0.99999) Then
						maxTick = 3
					ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 2.0 * maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 2.5 * maxMag, 0.99999) Then
						maxTick = 5
					ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 3.0 * maxMag, 0.99999) Then
						maxTick = 6
					ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 4.0 * maxMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 5.0 * maxMag, 0.99999) Then
						maxTick = 5
					ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 6.0 * maxMag, 0.99999) Then
						maxTick = 6
					Else
						maxTick = 4
					End If

				End If

			Else

				' The ends lie in different decades or on different sides of zero. The top is
				' first rounded away from zero with the same strict limits used above.
				prvMaxTick = Math.Abs(maxVal / maxMag)

				If prvMaxTick < 1.2 Then
					maxMax = 1.2 * maxMag
				ElseIf prvMaxTick < 1.5 Then
					maxMax = 1.5 * maxMag
				ElseIf prvMaxTick < 2 Then
					maxMax = 2 * maxMag
				ElseIf prvMaxTick < 3 Then
					maxMax = 3 * maxMag
				ElseIf prvMaxTick < 4 Then
					maxMax = 4 * maxMag
				ElseIf prvMaxTick < 5 Then
					maxMax = 5 * maxMag
				ElseIf prvMaxTick < 6 Then
					maxMax = 6 * maxMag
				ElseIf prvMaxTick < 8 Then
					maxMax = 8 * maxMag
				Else
					maxMax = 10 * maxMag
				End If

				' Both ends are positive across a decade boundary, as with 8..15. The top becomes
				' 2 × 10 = 20, and the bottom, with ratio 8, becomes 8 × 1 = 8.
				If minVal > 0 Then
					prvMaxTick = Math.Abs(minVal / minMag)
  
					If prvMaxTick < 1.2 Then
						minMin = 1.0 * minMag
					ElseIf prvMaxTick < 1.5 Then
						minMin = 1.2 * minMag
					ElseIf prvMaxTick < 2 Then
						minMin = 1.5 * minMag
					ElseIf prvMaxTick < 3 Then
						minMin = 2 * minMag
					ElseIf prvMaxTick < 4 Then
						minMin = 3 * minMag
					ElseIf prvMaxTick < 5 Then
						minMin = 4 * minMag
					ElseIf prvMaxTick < 6 Then
						minMin = 5 * minMag
					ElseIf prvMaxTick < 8 Then
						minMin = 6 * minMag
					Else
						minMin = 8 * minMag
					End If

					' Here the span is counted in whole multiples of the smaller magnitude. 20 - 8
					' = 12 = 12 × 1 gives 6 divisions, so the axis runs 8..20 in steps of 2.
					If CommonNumbers.NearRealNumbers(maxMax - minMin, 2 * minMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 4 * minMag, 0.99999) Then
						maxTick = 4
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 5 * minMag, 0.99999) Then
						maxTick = 5
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 6 * minMag, 0.99999) Then
						maxTick = 6
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 7 * minMag, 0.99999) Then
						maxTick = 7
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 9 * minMag, 0.99999) Then
						maxTick = 3
					ElseIf CommonNumbers.NearRealNumbers(maxMax - minMin, 12 * minMag, 0.99999) Then
						maxTick = 6
					Else
						maxTick = 4
					End If

				Else

					' The range touches or crosses zero with the top further out. The count chosen
					' here divides only the part from zero to maxMax, because the closing block
					' divides maxMax alone and rebuilds the bottom from that spacing.
					If Math.Abs(minVal) < maxVal And maxVal > 0 Then

						' Only the negative sign of minMin is used later, where it sends the
						' closing block to the loop. For -3..47 the top is 50, the count 5, the
						' spacing 10 and the bottom -10.
						minMin = -maxMax

						If CommonNumbers.NearRealNumbers(maxMax, maxMag, 0.99999) Then
							maxTick = 2
						ElseIf CommonNumbers.NearRealNumbers(maxMax, 1.2 * maxMag, 0.99999) Then
							maxTick = 6
						ElseIf CommonNumbers.NearRealNumbers(maxMax, 1.5 * maxMag, 0.99999) Then
							maxTick = 3
						ElseIf CommonNumbers.NearRealNumbers(maxMax, 2 * maxMag, 0.99999) Then
							maxTick = 2
						ElseIf CommonNumbers.NearRealNumbers(maxMax, 3 * maxMag, 0.99999) Then
							maxTick = 3
						ElseIf CommonNumbers.NearRealNumbers(maxMax, 4 * maxMag, 0.99999) Then
							maxTick = 4
						ElseIf CommonNumbers.NearRealNumbers(maxMax, 5 * maxMag, 0.99999) Then
							maxTick = 5
						ElseIf CommonNumbers.NearRealNumbers(maxMax, 6 * maxMag, 0.99999) Then
							maxTick = 3
						ElseIf CommonNumbers.NearRealNumbers(maxMax, 8 * maxMag, 0.99999) Then
							maxTick = 4
						ElseIf CommonNumbers.NearRealNumbers(maxMax, 10 * maxMag, 0.99999) Then
							maxTick = 5
						Else
							maxTick = 2  '->these intervals are hard to make happen and look good why???
						End If

					Else


						If Math.Abs(minVal) > Math.Abs(maxVal) And maxVal > 0 Then

							' The bottom lies further from zero than a positive top, so the bottom
							' is rounded outward and mirrored to the top. For -47..3, minMin is 5
							' × -10 = -50 and maxMax is 50.
							prvMaxTick = Math.Abs(minVal / minMag)

 
							If prvMaxTick < 1.2 Then
								minMin = 1.2 * minMag
							ElseIf prvMaxTick < 1.5 Then
								minMin = 1.5 * minMag
							ElseIf prvMaxTick < 2 Then
								minMin = 2 * minMag
							ElseIf prvMaxTick < 3 Then
								minMin = 3 * minMag
							ElseIf prvMaxTick < 4 Then
								minMin = 4 * minMag
							ElseIf prvMaxTick < 5 Then
								minMin = 5 * minMag
							ElseIf prvMaxTick < 6 Then
								minMin = 6 * minMag
							ElseIf prvMaxTick < 8 Then
								minMin = 8 * minMag
							Else
								minMin = 10 * minMag
							End If

							maxMax = -minMin

							' maxMax is compared with multiples of the top's own magnitude, which
							' can be a smaller decade than the bottom's. 50 against a magnitude of
							' 1 matches none of these, so the count falls to 2, which gives a
							' spacing of 25 and an axis of -50..50.
							If CommonNumbers.NearRealNumbers(maxMax, maxMag, 0.99999) Then
								maxTick = 2
							ElseIf CommonNumbers.NearRealNumbers(maxMax, 1.2 * maxMag, 0.99999) Then
								maxTick = 6
							ElseIf CommonNumbers.NearRealNumbers(maxMax, 1.5 * maxMag, 0.99999) Then
								maxTick = 3
							ElseIf CommonNumbers.NearRealNumbers(maxMax, 2 * maxMag, 0.99999) Then
								maxTick = 2
							ElseIf CommonNumbers.NearRealNumbers(maxMax, 3 * maxMag, 0.99999) Then
								maxTick = 3
							ElseIf CommonNumbers.NearRealNumbers(maxMax, 4 * maxMag, 0.99999) Then
								maxTick = 4
							ElseIf CommonNumbers.NearRealNumbers(maxMax, 5 * maxMag, 0.99999) Then
								maxTick = 5
							ElseIf CommonNumbers.NearRealNumbers(maxMax, 6 * maxMag, 0.99999) Then
								maxTick = 3
							ElseIf CommonNumbers.NearRealNumbers(maxMax, 8 * maxMag, 0.99999) Then
								maxTick = 4
							ElseIf CommonNumbers.NearRealNumbers(maxMax, 10 * maxMag, 0.99999) Then
								maxTick = 5
							Else
								maxTick = 2
							End If

						Else
							' Both ends negative in different decades, with minVal no lower than
							' twice maxVal, arrive here, as with -12..-8.
							prvMaxTick = Math.Abs(minVal / minMag)


							' The bottom rounds outward: ratio 1.2 fails the < 1.2 test and gives
							' 1.5 × -10 = -15.
							If prvMaxTick < 1.2 Then
								minMin = 1.2 * minMag
							ElseIf prvMaxTick < 1.5 Then
								minMin = 1.5 * minMag
							ElseIf prvMaxTick < 2 Then
								minMin = 2 * minMag
							ElseIf prvMaxTick < 3 Then
								minMin = 3 * minMag
							ElseIf prvMaxTick < 4 Then
								minMin = 4 * minMag
							ElseIf prvMaxTick < 5 Then
								minMin = 5 * minMag
							ElseIf prvMaxTick < 6 Then
								minMin = 6 * minMag
							ElseIf prvMaxTick < 8 Then
								minMin = 8 * minMag
							Else
								minMin = 10 * minMag
							End If

							' Replaces the top rounded at the start of this branch with one
							' rounded toward zero. -8 has ratio 8 and gives 10 × -1 = -10.
							prvMaxTick = Math.Abs(maxVal / maxMag)

							If prvMaxTick < 1.2 Then
								maxMax = 1 * maxMag
							ElseIf prvMaxTick < 1.5 Then
								maxMax = 1.2 * maxMag
							ElseIf prvMaxTick < 2 Then
								maxMax = 1.5 * maxMag
							ElseIf prvMaxTick < 3 Then
								maxMax = 2 * maxMag
							ElseIf prvMaxTick < 4 Then
								maxMax = 3 * maxMag
							ElseIf prvMaxTick < 5 Then
								maxMax = 4 * maxMag
							ElseIf prvMaxTick < 6 Then
								maxMax = 6 * maxMag
							ElseIf prvMaxTick < 8 Then
								maxMax = 8 * maxMag
							Else
								maxMax = 10 * maxMag
							End If

							' The negative span, -15 minus -10 = -5, matches 5 × -1 and gives 5
							' divisions, so the axis runs -15..-10 in steps of 1.
							If CommonNumbers.NearRealNumbers(minMin - maxMax, 2 * maxMag, 0.99999) Then
								maxTick = 4
							ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 4 * maxMag, 0.99999) Then
								maxTick = 4
							ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 5 * maxMag, 0.99999) Then
								maxTick = 5
							ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 6 * maxMag, 0.99999) Then
								maxTick = 6
							ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 7 * maxMag, 0.99999) Then
								maxTick = 7
							ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 9 * maxMag, 0.99999) Then
								maxTick = 3
							ElseIf CommonNumbers.NearRealNumbers(minMin - maxMax, 12 * maxMag, 0.99999) Then
								maxTick = 6
							Else
								maxTick = 4
							End If
						End If
					End If
				End If
			End If
		End If


		' Turns the count into a spacing. The form depends on whether the axis starts at or above
		' zero, crosses zero, or lies wholly at or below it.
		If minMin >= 0 Then
			' minMin here is zero from case #1 or a positive rounded bottom, so the whole width is
			' divided: 0..50 in 5 gives 10.
			maxTick = CDbl((maxMax - minMin) / maxTick)
			maxVal = CDbl(maxMax)
			minVal = CDbl(minMin)
		ElseIf maxMax > 0 Then
			' For an axis crossing zero the count covers only 0..maxMax, so 50 with 5 divisions
			' gives a spacing of 10.
			maxTick = CDbl(maxMax / maxTick)
			maxVal = CDbl(maxMax)

			' Steps down from zero in whole spacings and stops at the first multiple strictly
			' beyond the data minimum. With spacing 10, -3 becomes -10 and -20 becomes -30. If ten
			' steps do not get past it, minVal keeps its raw value.
			For lik = 1 To 10
				If lik * maxTick > Math.Abs(minVal) Then
					minVal = CDbl(-(lik * maxTick))
					Exit For
				End If
			Next
		Else
			' The axis top is the computed maxMax, which branch #2 sets to zero. -470..-320 ends as
			' -500..-300, and with a count of 4 the spacing is 50.
			maxVal = CDbl(maxMax)
			minVal = CDbl(minMin)
			maxTick = CDbl(Math.Abs((maxMax - minMin) / maxTick))
		End If

		' The secondary step comes from half the major spacing, passed through
		' CommonNumbers.RoundNumber and made non-negative; a spacing of 10 passes 5.
		minT = Math.Abs(CommonNumbers.RoundNumber(maxTick / 2, 0, 4))
	End Sub

End Class
