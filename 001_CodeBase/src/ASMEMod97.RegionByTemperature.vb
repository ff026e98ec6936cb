Option Explicit On
Partial Module ASMEMod97

#Region "User Opts"

#End Region

#Region "Variable Dec"

	'Global Regional Variable Dec

	'Internal Constants to Module Variable Dec

	'Reducing values of the backward equations

#End Region

#Region "Properties"

	'======================================================================================================
	' VALID RANGE OF THE INDUSTRIAL FORMULATION ASME 1997
	'======================================================================================================
	'
	'
	'======================================================================================================


#End Region

#Region "Error Handling"

#End Region

#Region "Region 1 Private Subs"

#End Region			'End of region 1 private subs

#Region "Region 2 Private Subs"

#End Region			'End of region 2 private subs

#Region "Region 5 Private Subs"

#End Region			'End of region 5 private subs

#Region "Public Subs"

#Region "Saturation Px"

	'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	'
	'	Find out which ASME97 region a Tx point lies within
	'                      T=Temperature (K)
	'
	'     Regions
	'        0 = Invalid State
	'        1 = Compressed Liquid
	'        2 = Superheated Steam
	'        3 = Dense Phase
	'        4 = Saturated Liquid-Vapor
	'        5 = Region 5

	Private Function GetRegion97_Temperature(ByRef Temperature As Double, ByRef PropertyType As Integer, ByRef PropertyValueIn As Double) As Integer
		' In EXE_Mode a runtime error does not stop the function; execution moves to the next
		' statement.
		If EXE_Mode Then On Error Resume Next
		Dim PsatLowOut As Double, PsatHighOut As Double, PBoundaryOut As Double
		Dim TsatOut As Double, Ssat As Double
		Dim PropertyValueLow As Double, PropertyValueHigh As Double
		Dim PropertyRLowOut As Double, PropertyRHighOut As Double  'reduced properties
		Dim Psat As Double, Region As Integer
		Dim D As Double, Dsat As Double, Error1 As Integer, X As Double, RDsat As Double, RD As Double
		Dim PsatLowTsat As Double, PsatHighTsat As Double, DsatOsat As Double
		Dim Pressure As Double, DsatLiqTsat As Double
		Dim DLOW As Double, DHIGH As Double, DKG As Double  'To hold the high and low guesses for DOWASME
		Dim TStarPressure As Double = 0.001

		' The result starts at 0, so every early exit reports an invalid state.
		GetRegion97_Temperature = 0
		Error1 = 0
		Region = 0
		' Pressure holds the second property as given, not necessarily a pressure; every test
		' below compares it against values of the same property type.
		Pressure = PropertyValueIn

		' Error 9110 is a temperature outside TMIN to T5max. Property 3 failures use 9120,
		' property 4 uses 9140, property 5 uses 9130 and property 6 uses 9150. An unclassified
		' state uses 9400.
		If Temperature < TMIN Or Temperature > T5max Then
			ErrorFlag = True
			ErrorNumber = 9110
			GetRegion97_Temperature = 0
			Exit Function
		End If

		Select Case PropertyType

			'=============================================================================
			'Temperature, Property 3
			'=============================================================================

			Case 3

				'Check for Region 5 Boundary
				If Temperature >= TMAX And Temperature <= T5max Then
					PropertyValueLow = GetASME97PropertyResults(3, 0, 5, P5max, Temperature, 1, 1) 'value at the upper pressure limit of Region 5
					PropertyValueHigh = GetASME97PropertyResults(3, 0, 5, PMIN, Temperature, 1, 1) 'value at the lower pressure limit of Region 5
					If Pressure < PropertyValueLow Or Pressure > PropertyValueHigh Then
						ErrorFlag = True
						ErrorNumber = 9120
						Return 0
					End If
					GetRegion97_Temperature = 5
					Exit Function
				End If

				'Initial Density Guess (required by both R2 and 3 though really only 2 wants it) for IterateToGetD
				RD = 1 '1 is a kluge factor

				' This picks the equation that gives the 100 MPa bound: region 2 at or above
				' T23max, region 3 from T1max, and region 1 below T1max. Region 3 needs a density,
				' so one is iterated at 100 MPa first.
				If Temperature >= T23max Then
					Region = 2
				ElseIf Temperature >= T1max Then
					Region = 3
					RD = InitialDensityGuessPT_Region3(100, Temperature, False, 0)
					Call IterateToGetDasme(1, 100, 0, Region, 100, Temperature, RD)
					If ErrorNumber > 0 Then Exit Function
				Else
					Region = 1
				End If

				' A valid value lies between its value at 100 MPa and its region 2 value at PMIN.
				PropertyValueLow = GetASME97PropertyResults(3, 0, Region, 100, Temperature, RD, 1)
				PropertyValueHigh = GetASME97PropertyResults(3, 0, 2, PMIN, Temperature, 1, 1)

				'Checking whether SBelow is greater than HBelow
				'since HBelow does not show up if high pressure (R2) and SBelow doesn't show up if low pressure (R1)
				Dim SbelowGtHbelow As Boolean = True

				' T1max is below 647.096, so this block runs only for temperatures under T1max.
				If Temperature < 647.096 And Temperature < T1max Then
					'checking the possibility of a saturated mixture
					Psat = GetPsat(Temperature) 'saturation pressure based on given temperature
					' If the value at saturation is below the value at 100 MPa and the input is
					' not above the 100 MPa value, the lower bound drops to the saturation value
					' and SbelowGtHbelow turns False. That skips the two-phase test and flips the
					' region 1 test further down.
					PropertyRLowOut = GetASME97PropertyResults(3, 0, 4, Psat, Temperature, 1, 1) 'get the value of the property at the saturation pressure for the given temperature
					If PropertyRLowOut < PropertyValueLow Then 'Subcooled Liquid or Saturated Vapor
						If Pressure > PropertyValueLow Then 'value at given T is greater than saturation point
							SbelowGtHbelow = True
						Else
							PropertyValueLow = PropertyRLowOut
							SbelowGtHbelow = False
						End If
					End If 'PropertyRLowOut < PropertyValueLow
				End If	'temperature is less than the critical temperature

				' Determine region (Updated 12/23/02)
				If Pressure < PropertyValueLow Or Pressure > PropertyValueHigh Then
					ErrorFlag = True
					ErrorNumber = 9120
					GetRegion97_Temperature = 0
					Exit Function
				End If

				'============Saturated Liquid and Saturated Vapor==========
				If Temperature < 647.096 Then
					PsatLowOut = GetPsat(Temperature) 'saturation pressure based on given temperature
					'getting guesses for IterateToGetD
					Call IterateToGetPsatTsat(2, Temperature, 0, 4, PsatLowOut, Temperature, DLOW, 1)
					If ErrorNumber > 0 Then Exit Function
					'getting guesses for IterateToGetD
					Call IterateToGetPsatTsat(2, Temperature, 1, 4, PsatLowOut, Temperature, DHIGH, 1)
					If ErrorNumber > 0 Then Exit Function
					PropertyValueLow = GetASME97PropertyResults(3, 0, 4, PsatLowOut, Temperature, DLOW, 1) 'value for the property using the calculated density based on the given temperature and pressure for low
					PropertyValueHigh = GetASME97PropertyResults(3, 1, 4, PsatLowOut, Temperature, DHIGH, 1) 'value for the property using the calculated density for high

					' The two-phase test is made only when SbelowGtHbelow is still True.
					If SbelowGtHbelow Then 'Saturation Mixture
						' Have a valid state = two-phase region (Updated 12/23/02)
						If Pressure >= PropertyValueLow And Pressure <= PropertyValueHigh Then
							GetRegion97_Temperature = 4
							Exit Function
						End If

					End If	'checking region # 2 (1st)
				End If	'Temperature at saturation

				If Temperature <= T1max Then	'0 - 350C
					' Region 1 and 3
					If SbelowGtHbelow Then
						' Subcooled section for Sbelow > Hbelow in regional values (2nd check)
						If Pressure < PropertyValueLow Then
							GetRegion97_Temperature = 1
						ElseIf Pressure > PropertyValueHigh Then
							GetRegion97_Temperature = 2
						End If
					Else
						If Pressure > PropertyValueHigh Then
							GetRegion97_Temperature = 2
						ElseIf Pressure > PropertyValueLow Then
							GetRegion97_Temperature = 1
						End If
					End If

				ElseIf Temperature > T23max Then
					GetRegion97_Temperature = 2
				Else
					'Check to see if it's above the boundary of 863 to 623
					PBoundaryOut = GetP23Boundary(Temperature) 'Find Pressure (MPa)

					PropertyValueHigh = GetASME97PropertyResults(3, 0, 2, PBoundaryOut, Temperature, 1, 1)

					If Pressure >= PropertyValueHigh Then
						GetRegion97_Temperature = 2
					Else
						GetRegion97_Temperature = 3
					End If
				End If

				If GetRegion97_Temperature = 0 Then 'cant classify
					ErrorFlag = True
					ErrorNumber = 9400
				End If	'Region=0 can't classify

			Case 4, 5 ' Vx, Dx
				If PropertyType = 4 Then 'v
					' For specific volume the input is inverted to a density, e.g. 0.001 becomes
					' 1000, so every bound in this case is compared as a density. Only the local
					' copy changes; PropertyValueIn keeps the caller's value.
					Pressure = 1 / Pressure 'Possible errors here!! (value of pressure changes)
				End If

				'Check to see if in region 5
				If Temperature >= TMAX And Temperature <= T5max Then
					PBoundaryOut = GetASME97PropertyResults(5, 0, 5, P5max, Temperature, 1, 1) 'value at the highest allowable pressure for this region
					PropertyValueLow = GetASME97PropertyResults(5, 0, 5, PMIN, Temperature, 1, 1)  'Region 5 lower boundary is PMIN (MPa)
					If Pressure < PBoundaryOut Or Pressure > PropertyValueLow Then
						ErrorFlag = True
						If PropertyType = 5 Then
							ErrorNumber = 9130
						Else
							ErrorNumber = 9140
						End If
						GetRegion97_Temperature = 0
						Exit Function
					End If
					GetRegion97_Temperature = 5
					Exit Function
				End If 'end if T>=TMAX and T<=T5max
				'Initial Density Guess (required by both R2 and 3 though really only 2 wants it) for IterateToGetD
				RD = 1 'unity kluge factor

				If Temperature >= T23max Then
					Region = 2
				ElseIf Temperature >= T1max Then
					Region = 3
					RD = InitialDensityGuessPT_Region3(100, Temperature, False, 0)
					'getting guesses for IterateToGetD
					Call IterateToGetDasme(1, 100, 0, Region, 100, Temperature, RD)
					If ErrorNumber > 0 Then Exit Function
				Else
					Region = 1
				End If

				'get the property based on the density for a given temperature
				PropertyValueLow = GetASME97PropertyResults(5, 0, Region, 100, Temperature, RD, 1)
				PropertyValueHigh = GetASME97PropertyResults(5, 0, 2, PMIN, Temperature, 1, 1)

				If Pressure < PropertyValueLow Or Pressure > PropertyValueHigh Then
					ErrorFlag = True
					If PropertyType = 5 Then
						ErrorNumber = 9130
					Else
						ErrorNumber = 9140
					End If
					GetRegion97_Temperature = 0
					Exit Function
				End If

				If Temperature < 647.096 Then
					PsatLowOut = GetPsat(Temperature) ' guess Psat based on the given Temperature

					' Above T1max the saturation bounds are taken directly from the iterated
					' saturation densities.
					If Temperature > T1max Then
						'getting guesses for IterateToGetD
						Call IterateToGetPsatTsat(2, Temperature, 0, 4, PsatLowOut, Temperature, DLOW, 1)
						If ErrorNumber > 0 Then Exit Function
						'getting guesses for IterateToGetD
						Call IterateToGetPsatTsat(2, Temperature, 1, 4, PsatLowOut, Temperature, DHIGH, 1)
						If ErrorNumber > 0 Then Exit Function
						PropertyValueLow = 1 / DLOW 'Find Saturation Volume
						PropertyValueHigh = 1 / DHIGH 'Find Saturation Volume
					Else
						PropertyValueLow = GetASME97PropertyResults(5, 0, 4, PsatLowOut, Temperature, 1, 1)
						PropertyValueHigh = GetASME97PropertyResults(5, 1, 4, PsatLowOut, Temperature, 1, 1)
					End If
					If Pressure >= PropertyValueLow And Pressure <= PropertyValueHigh Then
						GetRegion97_Temperature = 4
						Exit Function
					End If
				End If

				If Temperature < T1max Then
					If Pressure < PropertyValueLow Then 'below the saturated liquid value
						GetRegion97_Temperature = 1
					ElseIf Pressure > PropertyValueHigh Then 'above the saturated vapor value
						GetRegion97_Temperature = 2
					End If
				Else
					If Temperature > T23max Then
						GetRegion97_Temperature = 2
					Else
						PBoundaryOut = GetP23Boundary(Temperature) 'Find Pressure (MPa)
						PropertyValueHigh = GetASME97PropertyResults(5, 0, 2, PBoundaryOut, Temperature, 1, 1)
						If Pressure >= PropertyValueHigh Then
							GetRegion97_Temperature = 2
						Else
							GetRegion97_Temperature = 3
						End If
					End If
				End If

				If GetRegion97_Temperature = 0 Then
					ErrorFlag = True
					ErrorNumber = 9400
				End If
				'================================================================

			Case 6 ' Property 6

				'Check for Region 5 Boundary
				If Temperature >= TMAX And Temperature <= T5max Then
					PBoundaryOut = GetASME97PropertyResults(6, 0, 5, P5max, Temperature, 1, 1) 'value at the upper pressure limit of region 5
					PropertyValueLow = GetASME97PropertyResults(6, 0, 5, PMIN, Temperature, 1, 1) 'value at the lower pressure limit of Region 5
					If Pressure < PBoundaryOut Or Pressure > PropertyValueLow Then

						ErrorFlag = True
						ErrorNumber = 9150
						Return 0
					End If
					GetRegion97_Temperature = 5
					Exit Function
				End If

				'Initial Density Guess (required by both R2 and 3 though really only 2 wants it) for IterateToGetD
				RD = 1 '1 is a kluge factor

				If Temperature >= T23max Then
					Region = 2
				ElseIf Temperature >= T1max Then
					Region = 3
					RD = InitialDensityGuessPT_Region3(100, Temperature, False, 0)
					Call IterateToGetDasme(1, 100, 0, Region, 100, Temperature, RD)
					If ErrorNumber > 0 Then Exit Function
				Else
					Region = 1
				End If

				PropertyValueLow = GetASME97PropertyResults(6, 0, Region, 100, Temperature, RD, 1)
				PropertyValueHigh = GetASME97PropertyResults(6, 0, 2, PMIN, Temperature, 1, 1)

				' Determine region (Updated 12/23/02)
				If Pressure < PropertyValueLow Or Pressure > PropertyValueHigh Then

					ErrorFlag = True
					ErrorNumber = 9150
					GetRegion97_Temperature = 0
					Exit Function
				End If

				'============Saturated Liquid and Saturated Vapor==========
				If Temperature < 647.096 Then
					PsatLowOut = GetPsat(Temperature) 'saturation pressure based on given temperature
					'getting guesses for IterateToGetD
					Call IterateToGetPsatTsat(2, Temperature, 0, 4, PsatLowOut, Temperature, DLOW, 1)
					If ErrorNumber > 0 Then Exit Function

					'getting guesses for IterateToGetD
					Call IterateToGetPsatTsat(2, Temperature, 1, 4, PsatLowOut, Temperature, DHIGH, 1)
					If ErrorNumber > 0 Then Exit Function
					PropertyValueLow = GetASME97PropertyResults(6, 0, 4, PsatLowOut, Temperature, DLOW, 1) 'value for the property using the calculated density based on the given temperature and pressure for low
					PropertyValueHigh = GetASME97PropertyResults(6, 1, 4, PsatLowOut, Temperature, DHIGH, 1) 'value for the property using the calculated density for high

					' Have a valid state = two-phase region (Updated 12/23/02)
					If Pressure >= PropertyValueLow And Pressure <= PropertyValueHigh Then
						GetRegion97_Temperature = 4
						Exit Function
					End If
				End If	'Temperature at saturation

				If Temperature <= T1max Then 'between 0 - 350C
					If Pressure < PropertyValueLow Then
						GetRegion97_Temperature = 1
					ElseIf Pressure > PropertyValueHigh Then
						GetRegion97_Temperature = 2
					End If

				ElseIf Temperature > T23max Then
					GetRegion97_Temperature = 2
				Else
					'Check to see if it's above the boundary of 863 to 623
					PBoundaryOut = GetP23Boundary(Temperature) 'Find Pressure (MPa)

					PropertyValueHigh = GetASME97PropertyResults(6, 0, 2, PBoundaryOut, Temperature, 1, 1)

					If Pressure >= PropertyValueHigh Then
						GetRegion97_Temperature = 2
					Else
						GetRegion97_Temperature = 3
					End If
				End If

				If GetRegion97_Temperature = 0 Then 'cant classify
					ErrorFlag = True
					ErrorNumber = 9400
				End If	'Region=0 can't classify

			' Any other PropertyType returns 0 without setting an error.
			Case Else

		End Select

	End Function

	''' <summary>
	''' Called here with 100 MPa, which is above PC, so only the first branch runs from this file.
	''' That branch interpolates over temperature between the region 1 value at T1max and the region
	''' 2 value on the 2-3 boundary.
	''' </summary>
	Private Function InitialDensityGuessPT_Region3(ByRef Pressure As Double, ByRef Temperature As Double, Optional ByVal IsSaturated As Boolean = False, Optional ByVal SaturatedState As Integer = 0) As Double
		If EXE_Mode Then On Error Resume Next
		Dim IsLiquid As Boolean, T23Out As Double, R3 As Double, ATL As Double, ATV As Double, Tsat As Double

		If Pressure > PC Then
			T23Out = GetT23Boundary(Pressure)
			ATL = GetASME97PropertyResults(4, 2, 1, Pressure, T1max, ATL, 0)
			ATV = GetASME97PropertyResults(4, 2, 2, Pressure, T23Out, ATV, 0)
			InitialDensityGuessPT_Region3 = CommonNumbers.Interpolate_Y(Temperature, T1max, T23Out, ATL, ATV)
		Else
			Tsat = GetTsat(Pressure)
			If IsSaturated Then
				If SaturatedState = 1 Then IsLiquid = True 'it's a liquid
			Else
				If Temperature > Tsat Then IsLiquid = True 'it's a liquid
			End If
			' Below PC the interpolation runs from a saturation value at Tsat to one end. That end
			' is the region 2 value at T23Out in this branch, or the region 1 value at T1max in
			' the other.
			If IsLiquid Then
				T23Out = GetT23Boundary(Pressure)
				Call IterateToGetPsatTsat(1, Pressure, 1, 4, Pressure, Tsat, ATL, 0)
				ATV = GetASME97PropertyResults(4, 2, 2, Pressure, T23Out, ATV, 0)
				InitialDensityGuessPT_Region3 = CommonNumbers.Interpolate_Y(Temperature, Tsat, T23Out, ATL, ATV)
			Else	'it is vapor
				ATL = GetASME97PropertyResults(4, 2, 1, Pressure, T1max, ATL, 0)
				Call IterateToGetPsatTsat(1, Pressure, 0, 4, Pressure, Tsat, ATV, 0)
				InitialDensityGuessPT_Region3 = CommonNumbers.Interpolate_Y(Temperature, T1max, Tsat, ATL, ATV)
			End If
		End If
	End Function

	''' <summary>
	''' Classifies a state given enthalpy and entropy. It returns 0 with an error code when the
	''' state is out of range or cannot be classified, and 4 with error 9290 when it falls under
	''' saturation.
	''' </summary>
	Private Function GetRegion97_HandS(ByRef Enthalpy As Double, ByRef Entropy As Double) As Integer
		If EXE_Mode Then On Error Resume Next
		Dim HMin As Double, HMax As Double, HSmin As Double, HSmax As Double, Tasme As Double
		Dim HFMin As Double, Sasme As Double, Dasme As Double, Pasme As Double
		Dim H13 As Double, HF As Double, HG As Double, T23 As Double, P23 As Double
		GetRegion97_HandS = 0

		' Both inputs must lie between the region 1 value at (PMIN, TMIN) and the region 2 value
		' at (PMIN, TMAX). Enthalpy failures use 9120 and entropy failures use 9150.
		HMin = GetASME97PropertyResults(3, 0, 1, PMIN, TMIN, 1, 0)
		HMax = GetASME97PropertyResults(3, 0, 2, PMIN, TMAX, 1, 0)
		HSmin = GetASME97PropertyResults(6, 0, 1, PMIN, TMIN, 1, 0)
		HSmax = GetASME97PropertyResults(6, 0, 2, PMIN, TMAX, 1, 0)

		If Enthalpy < HMin Or Enthalpy > HMax Then
			ErrorFlag = True
			ErrorNumber = 9120
			GetRegion97_HandS = 0
			Exit Function
		End If

		If Entropy < HSmin Or Entropy > HSmax Then
			ErrorFlag = True
			ErrorNumber = 9150
			GetRegion97_HandS = 0
			Exit Function
		End If

		'Check for 2-phase region
		If Entropy >= -0.0001545495919 And Entropy <= SC Then
			HF = GetHffromS(Entropy)
		ElseIf Entropy >= SC And Entropy <= 9.155759395 Then
			HF = GetHgfromS(Entropy)
		End If
		' HF stays 0 when entropy is outside both ranges above. An enthalpy under the saturation
		' value returns 4 but also sets ErrorFlag with 9290, so callers must read the flag as well
		' as the result.
		If Enthalpy < HF Then
			GetRegion97_HandS = 4
			ErrorFlag = True
			ErrorNumber = 9290
			Exit Function
		End If

		'Check for Region 2
		HMin = GetASME97PropertyResults(3, 0, 2, PMIN, TMAX, 1, 0)  'Enthalpy
		HSmin = GetASME97PropertyResults(6, 0, 2, PMIN, TMAX, 1, 0) 'Entropy
		If Enthalpy > HMin Or Entropy > HSmin Then
			ErrorFlag = True
			ErrorNumber = 9160
			Exit Function
		End If

		If Entropy < 3.397782955 Then
			' In each entropy band the backward temperature at 100 MPa gives the highest enthalpy
			' allowed. Anything above it sets 9170.
			Tasme = GetTasmeFromBackwardEquations(100, 6, Entropy, 1)
			HMax = GetASME97PropertyResults(3, 0, 1, 100, Tasme, 0#, 0#)
			If Enthalpy < HMax Then
				GetRegion97_HandS = 1
			Else
				ErrorFlag = True
				ErrorNumber = 9170
			End If
		ElseIf Entropy >= 3.397782955 And Entropy <= 3.77828134 Then
			' In this entropy band the H13 boundary separates region 1 below it from region 3
			' above it.
			H13 = GetH13Boundary(Entropy)

			If Enthalpy < H13 Then
				GetRegion97_HandS = 1
				Exit Function
			Else
				Tasme = GetTasmeFromBackwardEquations(100, 6, Entropy, 3)
				Dasme = GetDasmeFromBackwardEquations(100, 6, Entropy, 3)
				HMin = GetASME97PropertyResults(3, 0, 3, 100, Tasme, Dasme, 0)

				If Enthalpy <= HMin Then
					GetRegion97_HandS = 3
				Else
					ErrorFlag = True
					ErrorNumber = 9170
				End If
			End If
		ElseIf Entropy > 3.77828134 And Entropy <= 5.048096828 Then
			Tasme = GetTasmeFromBackwardEquations(100, 6, Entropy, 3)
			Dasme = GetDasmeFromBackwardEquations(100, 6, Entropy, 3)
			HMin = GetASME97PropertyResults(3, 0, 3, 100, Tasme, Dasme, 0)
			If Enthalpy <= HMin Then
				GetRegion97_HandS = 3
			Else
				ErrorFlag = True
				ErrorNumber = 9170
			End If
		ElseIf Entropy > 5.048096828 And Entropy <= 5.260578707 Then
			'To account for Saturated Vapor line (Region 2.1) Use functionalized relationship
			If Enthalpy <= 2563.592004 Then
				GetRegion97_HandS = 3
				Exit Function
			End If

			If Enthalpy >= 2812.942061 Then	'Revised 6/21/03
				Tasme = GetTasmeFromBackwardEquations(100, 6, Entropy, 2)
				HMax = GetASME97PropertyResults(3, 0, 2, 100, Tasme, 0, 0)
				If Enthalpy <= HMax Then
					GetRegion97_HandS = 2
				Else
					ErrorFlag = True
					ErrorNumber = 9170
				End If
			Else
				' Between the two enthalpy limits the split uses pressure. T23 comes from the h-s
				' boundary, and the region 2 backward pressure is compared with the 2-3 boundary
				' pressure at that temperature. Above it is region 3, otherwise region 2.
				T23 = GetT23_HSBoundary(Enthalpy, Entropy)
				Pasme = GetPasmeFromBackwardEquations(Enthalpy, Entropy, 2)
				P23 = GetP23Boundary(T23)
				If Pasme > P23 Then
					GetRegion97_HandS = 3
				Else
					GetRegion97_HandS = 2
				End If
			End If
		ElseIf Entropy > 5.260578707 Then
			Tasme = GetTasmeFromBackwardEquations(100, 6, Entropy, 2)
			HMax = GetASME97PropertyResults(3, 0, 2, 100, Tasme, 0, 0)
			If Enthalpy <= HMax Then
				GetRegion97_HandS = 2
			Else
				ErrorFlag = True
				ErrorNumber = 9170
			End If
		End If

		If GetRegion97_HandS = 0 Then
			ErrorFlag = True
			ErrorNumber = 9400
		End If	' Region=0 can't classify
	End Function

	''' <summary>
	''' Returns pressure in MPa from enthalpy and entropy using the backward polynomial for the
	''' given region.
	''' </summary>
	Private Function GetPasmeFromBackwardEquations(ByRef Enthalpy As Double, ByRef Entropy As Double, ByRef Region As Integer) As Double
		If EXE_Mode Then On Error Resume Next
		Dim I As Integer, SubRegion As Integer

		Select Case Region
			Case 1
				' The loop reads NumBackwardEqConstantValues and the module-level coefficient
				' arrays. They are shared by every backward evaluation, so this load must come
				' immediately before the sum.
				SetPressureBackwardEquationConstantValues(Region, 0)
				GetPasmeFromBackwardEquations = 0#
				For I = 1 To NumBackwardEqConstantValues
					' Worked example: h = 340 and s = 0.76 give 0.15 for both reduced terms. The
					' sum is then scaled by 100 to give MPa.
					GetPasmeFromBackwardEquations = GetPasmeFromBackwardEquations + (SmallN_bw(I) * ((Enthalpy / HStar1_BWHS + 0.05) ^ CapI_bw(I)) * _
							((Entropy / SStar1_BWHS + 0.05) ^ CapJ_bw(I)))
				Next I
				GetPasmeFromBackwardEquations = 100 * GetPasmeFromBackwardEquations
			Case 2
				' Region 2 expects subregion 1, 2 or 3 and region 3 expects 4 or 5. Any other
				' subregion or region leaves the result at 0.
				SubRegion = GetSubRegion97(Region, 3, Enthalpy, 6, Entropy)
				SetPressureBackwardEquationConstantValues(Region, SubRegion)
				Select Case SubRegion
					Case 1
						GetPasmeFromBackwardEquations = 0#
						For I = 1 To NumBackwardEqConstantValues
							GetPasmeFromBackwardEquations = GetPasmeFromBackwardEquations + (SmallN_bw(I) * ((Enthalpy / HStar2_BWHS2a - 0.5) ^ CapI_bw(I)) * _
									((Entropy / SStar2_BWHS2a - 1.2) ^ CapJ_bw(I)))
						Next I
						' Region 2a raises the sum to the fourth power and scales it by 4;
						' subregions 2b and 2c scale it by 100.
						GetPasmeFromBackwardEquations = 4.0# * (GetPasmeFromBackwardEquations ^ 4.0#)
					Case 2
						GetPasmeFromBackwardEquations = 0#
						For I = 1 To NumBackwardEqConstantValues
							GetPasmeFromBackwardEquations = GetPasmeFromBackwardEquations + (SmallN_bw(I) * ((Enthalpy / HStar2_BWHS2b - 0.6) ^ CapI_bw(I)) * _
									((Entropy / SStar2_BWHS2b - 1.01) ^ CapJ_bw(I)))
						Next I
						GetPasmeFromBackwardEquations = 100 * (GetPasmeFromBackwardEquations ^ 4.0#)
					Case 3
						GetPasmeFromBackwardEquations = 0#
						For I = 1 To NumBackwardEqConstantValues
							GetPasmeFromBackwardEquations = GetPasmeFromBackwardEquations + (SmallN_bw(I) * ((Enthalpy / HStar2_BWHS2c - 0.7) ^ CapI_bw(I)) * _
									((Entropy / SStar2_BWHS2c - 1.1) ^ CapJ_bw(I)))
						Next I
						GetPasmeFromBackwardEquations = 100 * (GetPasmeFromBackwardEquations ^ 4.0#)
				End Select	 'SubRegion
			Case 3
				SubRegion = GetSubRegion97(Region, 3, Enthalpy, 6, Entropy)
				SetPressureBackwardEquationConstantValues(Region, SubRegion)
				Select Case SubRegion
					Case 4
						GetPasmeFromBackwardEquations = 0#
						For I = 1 To NumBackwardEqConstantValues
							GetPasmeFromBackwardEquations = GetPasmeFromBackwardEquations + (SmallN_bw(I) * ((Enthalpy / 2300 - 1.01) ^ CapI_bw(I)) * _
									((Entropy / 4.4 - 0.75) ^ CapJ_bw(I)))
						Next I
						GetPasmeFromBackwardEquations = PStar3_BWHS3a * GetPasmeFromBackwardEquations
					Case 5
						GetPasmeFromBackwardEquations = 0#
						For I = 1 To NumBackwardEqConstantValues
							GetPasmeFromBackwardEquations = GetPasmeFromBackwardEquations + (SmallN_bw(I) * ((Enthalpy / 2800 - 0.681) ^ CapI_bw(I)) * _
									((Entropy / 5.3 - 0.792) ^ CapJ_bw(I)))
						Next I
						' Subregion 3b divides the reducing pressure by the sum, while 3a
						' multiplies by it.
						GetPasmeFromBackwardEquations = PStar3_BWHS3b / GetPasmeFromBackwardEquations
				End Select	'SubRegion
		End Select
	End Function

#End Region		'end tables
#End Region			'end public subs
End Module
