' Decides which subregion of IF97 Region 2 or 3 a state point falls in, from a pair of input
' properties. It also supplies the saturation-pressure backward equations it needs along the way.
' GetSubRegion97 branches on the region, then on the first and second property type codes. It
' compares the first property against boundary polynomials built from the SmallN constants, or
' against fixed limits and PC, HC and SC. For Region 3 pressure–enthalpy input below PC it calls
' GetPsatfromHorS and then the iteration and property routines to get the saturated-liquid
' enthalpy. Results are 1–3 in Region 2, 4–5 in Region 3, and 0 for any region or type combination
' with no branch.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module ASMEMod97
	


	
	''' <summary>
	''' Returns 1, 2 or 3 for Region 2 and 4 or 5 for Region 3; the arguments are ByRef but none of
	''' them is assigned here.
	''' </summary>
	Private Function GetSubRegion97(ByRef Region As Integer, ByRef Property1Type As Integer, ByRef Property1 As Double, ByRef Property2Type As Integer, ByRef Property2 As Double) As Integer
		'   ****************************************************************
		'       Description:
		'           Function used internally by the IF97 Function to determine
		'           the subregion of Region 2 or 3.
		'
		'           Property types: 1 = pressure, 3 = enthalpy, 6 = entropy.
		'     ****************************************************************
		
		Dim sg As Double
		Dim PP As Double
		Dim HK As Double
		Dim hf As Double
		Dim hg As Double
		' When EXE_Mode is set, a runtime error is skipped and execution continues with the next
		' statement, so the result keeps whatever value it last held.
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		GetSubRegion97 = 0 ' set default return value
		
		' -----------------------------------------
		Select Case Region
			Case 2
				Select Case Property1Type
					Case 1
						Select Case Property2Type
							Case 3
								' PP and sg are scale factors of 1, so HK is just the quadratic in
								' enthalpy. Pressures up to 4 give 1 whatever the enthalpy; above
								' that, a pressure at or below HK gives 2 and above it gives 3.
								PP = 1#
								sg = 1#
								If Property1 <= 4# Then
									GetSubRegion97 = 1
								Else
									HK = PP * (SmallN2b2c_1 + SmallN2b2c_2 * (Property2 / sg) + SmallN2b2c_3 * (Property2 / sg) ^ 2)
									If Property1 <= HK Then
										GetSubRegion97 = 2
									Else
										GetSubRegion97 = 3
									End If
								End If
							Case 6
								' Uses the same split at 4, then a fixed entropy of 5.85 decides
								' the rest: P = 10 with s = 6.0 gives 2, and with s = 5.5 gives 3.
								If Property1 <= 4# Then
									GetSubRegion97 = 1
								Else
									If Property2 >= 5.85 Then
										GetSubRegion97 = 2
									Else
										GetSubRegion97 = 3
									End If
								End If
						End Select
					Case 3
						Select Case Property2Type
							Case 6
								sg = 1#
								PP = 1#
								' For enthalpy–entropy input, entropy below 5.85 gives 3 without
								' evaluating the cubic. Otherwise hg is a cubic in entropy, and an
								' enthalpy above it gives 2 while one at or below it gives 1.
								If Property2 < 5.85 Then
									GetSubRegion97 = 3
								Else
									hg = sg * (SmallN2a2b_1 + SmallN2a2b_2 * (Property2 / PP) + SmallN2a2b_3 * (Property2 / PP) ^ 2 + SmallN2a2b_4 * (Property2 / PP) ^ 3)
									If Property1 > hg Then
										GetSubRegion97 = 2
									Else
										GetSubRegion97 = 1
									End If
								End If
						End Select
				End Select
				
			Case 3
				Select Case Property1Type
					Case 1
						Select Case Property2Type
							Case 3
								' Above PC the boundary enthalpy hf is a cubic in pressure; an
								' enthalpy below it gives 4, otherwise 5.
								If Property1 > PC Then
									sg = 1#
									PP = 1#
									hf = sg * (SmallN3a3b_1 + SmallN3a3b_2 * (Property1 / PP) + SmallN3a3b_3 * (Property1 / PP) ^ 2 + SmallN3a3b_4 * (Property1 / PP) ^ 3)
									If Property2 < hf Then
										GetSubRegion97 = 4
									Else
										GetSubRegion97 = 5
									End If
								Else
									Dim Psat As Double
									Dim Tsat As Double
									Dim hf_temp As Double
									Dim v_temp As Double
									Dim hg_temp As Double
									' Below PC the split uses the saturated-liquid enthalpy at the
									' saturation pressure GetPsatfromHorS returns for the given
									' enthalpy, with type code 3; Tsat starts from a fixed value
									' before the iterations run.
									Psat = GetPsatfromHorS(Property2, Property2Type) 'saturation pressure
									Tsat = 460.123
									IterateToGetPsatTsat(Property1Type, Property1, 0, 4, Psat, Tsat, v_temp, 0) 'gets vf
									hf_temp = GetASME97PropertyResults(Property2Type, 0, 4, Psat, Tsat, v_temp, 0) 'gets hf
									IterateToGetPsatTsat(Property1Type, Property1, 1, 4, Psat, Tsat, v_temp, 0)
									hg_temp = GetASME97PropertyResults(Property2Type, 1, 4, Psat, Tsat, v_temp, 0)
									' An enthalpy strictly below the saturated-liquid value gives
									' 4; an equal or higher one gives 5.
									If Property2 < hf_temp Then
										GetSubRegion97 = 4
									Else
										GetSubRegion97 = 5
									End If
								End If
							Case 6
								' Pressure–entropy input splits on SC alone, with entropy at or
								' below SC giving 4.
								If Property2 <= SC Then
									GetSubRegion97 = 4
								Else
									GetSubRegion97 = 5
								End If
						End Select
					Case 3
						' The inner tests set a result only when enthalpy and entropy lie on the
						' same side of HC and SC and the entropy is inside the stated window. If
						' the saturation comparison does not fire, the result stays 0 and the
						' fallback below decides.
						If Property1 < HC And Property2 < SC Then
							If 3.77828134 < Property2 And Property2 <= SC Then
								HK = GetHffromS(Property2) ' for the given entropy, get the saturated liquid enthalpy
								If Property1 <= HK Then GetSubRegion97 = 4 'if given enthalpy  is less than saturated liquid enthalpy ,  it belong to region 4
							End If
						ElseIf Property1 > HC And Property2 > SC Then
							If SC <= Property2 And Property2 < 5.85 Then
								HK = GetHgfromS(Property2)
								If Property1 >= HK Then GetSubRegion97 = 5
							End If
						End If
						' This fallback covers every other enthalpy–entropy pair, where entropy
						' alone picks 4 or 5.
						If GetSubRegion97 = 0 Then
							If Property2 <= SC Then
								GetSubRegion97 = 4
							Else
								GetSubRegion97 = 5
							End If
						End If
				End Select
			' Regions other than 2 and 3 return 0.
			Case Else
				GetSubRegion97 = 0
		End Select
	End Function
	
	''' <summary>
	''' Evaluates a two-factor power series in the given enthalpy or entropy, chosen by type code 3
	''' or 6; any other code leaves the Double default of 0.
	''' </summary>
	Private Function GetPsatfromHorS(ByRef PropertyValue As Double, ByRef PropertyType As Integer) As Double
		'   ****************************************************************
		'       Description:
		'           Calculates saturation pressure given either
		'           saturation enthalpy or saturation entropy.
		'
		'           Property Type = 3 for enthalpy and 6 for entropy.
		'           Define PVH as in Appendix "Formula of Region 4", cated in
		'           "Revised Release on the IAPWS Industrial Formulation
		'           1997 for the Thermodynamic Properties of Water and Steam",
		'           August 2007. Equation 2.
		'
		'           PVS is defined as in Appendix "Formula of Region 4", equation 3,
		'           cated in the following document:
		'           "http://www.iapws.org/relguide/IF97-Rev.pdf"
		'         Equation Validity:
		'               1) 0<=property value <= critical values
		'                  ( 2087.5 kJ/kg or 5.2 kJ/kg K)
		'   *****************************************************************
		
		
		Dim PO As Double
		Dim IPS() As Integer ' enthalpy coeficients
		Dim ITP() As Integer ' enthalpy coeficients
		Dim NPS() As Double ' enthalpy coeficients
		Dim HP As Double
		Dim SP As Double
		Dim KMX As Integer
		Dim K As Integer
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Select Case PropertyType
			Case 3
				KMX = 14
				' The arrays hold KMX + 1 elements and index 0 is never used, because the loops
				' run from 1 to KMX.
				ReDim IPS(KMX)
				ReDim ITP(KMX)
				ReDim NPS(KMX)
				
				HP = 22
				PO = 2600
				IPS(1) = 0
				IPS(2) = 1
				IPS(3) = 1
				IPS(4) = 1
				IPS(5) = 1
				IPS(6) = 5
				IPS(7) = 7
				IPS(8) = 8
				IPS(9) = 14
				IPS(10) = 20
				IPS(11) = 22
				IPS(12) = 24
				IPS(13) = 28
				IPS(14) = 36
				
				ITP(1) = 0
				ITP(2) = 1
				ITP(3) = 3
				ITP(4) = 4
				ITP(5) = 36
				ITP(6) = 3
				ITP(7) = 0
				ITP(8) = 24
				ITP(9) = 16
				ITP(10) = 16
				ITP(11) = 3
				ITP(12) = 18
				ITP(13) = 8
				ITP(14) = 24
				
				NPS(1) = 0.600073641753024
				NPS(2) = -9.36203654849857
				NPS(3) = 24.6590798594147
				NPS(4) = -107.014222858224
				NPS(5) = -9.15821315805768E+13
				NPS(6) = -8623.32011700662
				NPS(7) = -23.5837344740032
				NPS(8) = 0.252304969384128E+18
				NPS(9) = -0.389718771997719E+19
				NPS(10) = -0.333775713645296E+23
				NPS(11) = 0.356499469636328E+11
				NPS(12) = -0.148547544720641E+27
				NPS(13) = 0.330611514838798E+19
				NPS(14) = 8.13641294467829E+37
				
				GetPsatfromHorS = 0
				' Each term is NPS(K) × (h/PO − 1.02)^IPS(K) × (h/PO − 0.608)^ITP(K), and the sum
				' is then scaled by HP. For h = PO = 2600 the bases are −0.02 and 0.392, so term 1
				' adds 0.6000736 and term 2 adds −9.362 × −0.02 × 0.392 ≈ 0.0734.
				For K = 1 To KMX
					GetPsatfromHorS = GetPsatfromHorS + NPS(K) * (PropertyValue / PO - 1.02) ^ IPS(K) * (PropertyValue / PO - 0.608) ^ ITP(K)
				Next 
				GetPsatfromHorS = HP * GetPsatfromHorS
			Case 6
				KMX = 10
				ReDim IPS(KMX)
				ReDim ITP(KMX)
				ReDim NPS(KMX)
				
				HP = 22
				SP = 5.2
				
				IPS(1) = 0
				IPS(2) = 1
				IPS(3) = 1
				IPS(4) = 4
				IPS(5) = 12
				IPS(6) = 12
				IPS(7) = 16
				IPS(8) = 24
				IPS(9) = 28
				IPS(10) = 32
				ITP(1) = 0
				ITP(2) = 1
				ITP(3) = 32
				ITP(4) = 7
				ITP(5) = 4
				ITP(6) = 14
				ITP(7) = 36
				ITP(8) = 10
				ITP(9) = 0
				ITP(10) = 18
				NPS(1) = 0.639767553612785
				NPS(2) = -12.9727445396014
				NPS(3) = -0.224595125848403E+16
				NPS(4) = 1774667.41801846
				NPS(5) = 0.717079349571538E+10
				NPS(6) = -0.378829107169011E+18
				NPS(7) = -0.955586736431328E+35
				NPS(8) = 0.187269814676188E+24
				NPS(9) = 0.119254746466473E+12
				NPS(10) = 0.110649277244882E+37
				GetPsatfromHorS = 0
				' The entropy version has ten terms with bases s/SP − 1.03 and s/SP − 0.699, and
				' is also scaled by HP. For s = SP = 5.2 the bases are −0.03 and 0.301, and term 1
				' contributes 0.6397676.
				For K = 1 To KMX
					GetPsatfromHorS = GetPsatfromHorS + NPS(K) * (PropertyValue / SP - 1.03) ^ IPS(K) * (PropertyValue / SP - 0.699) ^ ITP(K)
				Next 
				GetPsatfromHorS = HP * GetPsatfromHorS
		End Select
	End Function
End Module
