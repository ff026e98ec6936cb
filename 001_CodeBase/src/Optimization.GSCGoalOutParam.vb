Option Strict Off
Option Explicit On

Partial Module Optimization

	' OptimizationData is the main structure that holds all information related to the automated sizing optimization.


	Partial Structure CostInfoType
		Dim CostLevel As Integer  'use constants defined in the CostLevels in Modeler
		Dim CostDataType As Optimization.optobjCategoryEnum ' monetary or engineering
		Dim NumCostTypes As Integer 'number of cost types to include in the cost function
		Dim CostType() As GlobalMod.optobjCostTypeEnum 'Type of costs to include (initial, annual, PW, or PWO&M)
		Dim SystemLife As Single 'System Life
		Dim SystemLifeUnits As String
		Dim InterestRate As Single 'Interest (or Discount) rate
		Dim InflationRate As Single 'Inflation Rate
		Dim RatePerPeriod As String 'rate per period - periods or years
		Dim MaxInitialCost As Single 'Maximum allowable initial system cost.
		Dim MaxInitialCostUnits As String
		Dim EnergyCostSource As Integer ' sitewide, time varying, or annual
		Dim EnergyCostValue As Single
		Dim EnergyCostUnits As String
		Dim EnergyCostPerUnits As String
		Dim WarnForNoPipeSubCosts As Integer
		Dim UserCostUnits As String 'optimization results Unit Set
		Sub Initialize()
			' Indices run 0 to 14 and callers fill from 1, so at most 14 cost types fit.
			ReDim CostType(14)
		End Sub
	End Structure


	'Beta Method constraint.

	''' <summary>
	''' Maps an element type and goal index to a solver output code. Direction 1 picks one code of
	''' each pair, and any other value picks the other. An unlisted element type returns 0; an
	''' unlisted goal index returns 0 and writes a log entry. Some goals map to negative codes.
	''' </summary>
	Public Function GetGSCGoalOutParam(ByRef ObjType As Integer, ByRef GoalIndex As Integer, Optional ByRef Direction As Integer = 0) As Integer

		GetGSCGoalOutParam = 0

		' ObjType -1 marks a system-wide goal, handled apart from the element types.
		If ObjType = -1 Then
			Select Case GoalIndex
				Case 0 'Total cost
					GetGSCGoalOutParam = 3
				Case 1 'Present worth cost 
					GetGSCGoalOutParam = 4
				Case 2 'Weighted mean velocity 
					GetGSCGoalOutParam = 18
				Case 3 'Adjusted energy grade line
					GetGSCGoalOutParam = 31
				Case 4 'Operation and maintenance cost
					GetGSCGoalOutParam = 69
				Case Else
					WriteLog()
			End Select
			Exit Function
		End If

		Select Case ObjType
			Case 0 'Node pressure
				Select Case GoalIndex
					Case 0 'Minimum
						If Direction = 1 Then
							GetGSCGoalOutParam = 1
						Else
							GetGSCGoalOutParam = 2
						End If
					Case 1 'Nominal
						GetGSCGoalOutParam = 4
					Case 2 '  Maximum
						If Direction = 1 Then
							GetGSCGoalOutParam = 5
						Else
							GetGSCGoalOutParam = 6
						End If
					Case 3 'Elevation
						If Direction = 1 Then
							GetGSCGoalOutParam = 11
						Else
							GetGSCGoalOutParam = 12
						End If
					Case 4 'Minor-Loss Coefficient
						If Direction = 1 Then
							GetGSCGoalOutParam = 8
						Else
							GetGSCGoalOutParam = 9
						End If
					Case 5 'Maximum Pressure
						GetGSCGoalOutParam = 14
					Case 6 'Nominal Pressure
						GetGSCGoalOutParam = 15
					Case 7 'Maximum-day demand multiplier 
						If Direction = 1 Then
							GetGSCGoalOutParam = 29
						Else
							GetGSCGoalOutParam = 30
						End If
					Case 8 'Extended Period Analysis
						If Direction = 1 Then
							GetGSCGoalOutParam = 27
						Else
							GetGSCGoalOutParam = 28
						End If
					Case 9 'Hydropneumatic volume ratio
						GetGSCGoalOutParam = 142
					Case 10 'Slack Node Pressure
						GetGSCGoalOutParam = 24
					Case 11 'Adjusted nodal energy grade line
						GetGSCGoalOutParam = 31
					Case 12 'Diameter
						GetGSCGoalOutParam = 26
					Case 13 'Max headloss
						If Direction = 1 Then
							GetGSCGoalOutParam = 35
						Else
							GetGSCGoalOutParam = 36
						End If
					Case 17 ' Min headloss
						If Direction = 1 Then
							GetGSCGoalOutParam = 32
						Else
							GetGSCGoalOutParam = 33
						End If
					Case 14 ' Initial Tank Level
						GetGSCGoalOutParam = 38
					Case 18 ' Atmospheric pressure
						GetGSCGoalOutParam = 152
					Case 15
						If Direction = 1 Then
							GetGSCGoalOutParam = 71
						Else
							GetGSCGoalOutParam = 72
						End If
					Case 16
						GetGSCGoalOutParam = 69
					Case 19 ' Cycle time difference
						If Direction = 1 Then
							GetGSCGoalOutParam = 87
						Else
							GetGSCGoalOutParam = 88
						End If
					Case 20 ' Pressure Head
						If Direction = 1 Then
							GetGSCGoalOutParam = 42
						Else
							GetGSCGoalOutParam = 43
						End If
					Case 21 'surge Pressure
						If Direction = 1 Then
							GetGSCGoalOutParam = 39
						Else
							GetGSCGoalOutParam = 40
						End If
					Case 22 'Cavitation Velocity Change
						If Direction = 1 Then
							GetGSCGoalOutParam = 83
						Else
							GetGSCGoalOutParam = 84
						End If

					Case 23 'soil mass density
						If Direction = 1 Then
							GetGSCGoalOutParam = -5
						Else
							GetGSCGoalOutParam = -11
						End If
					Case 24 'trench width
						If Direction = 1 Then
							GetGSCGoalOutParam = -6
						Else
							GetGSCGoalOutParam = -12
						End If
					Case 25 ' Depth of fill above the top of the pipe
						If Direction = 1 Then
							GetGSCGoalOutParam = -7
						Else
							GetGSCGoalOutParam = -13
						End If
					Case 26 'Emitter flow
						If Direction = 1 Then
							GetGSCGoalOutParam = 125
						Else
							GetGSCGoalOutParam = 126
						End If
					Case 27 'Condition
						If Direction = 1 Then
							GetGSCGoalOutParam = 165
						Else
							GetGSCGoalOutParam = 166
						End If
					Case Else
						WriteLog()
				End Select

			' These types number cost, weight and pressure as 5, 6 and 4, unlike type 1 below (4,
			' 5, 6), so the two tables cannot be merged.
			Case 5, 6, 8, 10, 12, 13, 14, 18, 19, 20, 21
				Select Case GoalIndex
					Case 1 'Diameter
						GetGSCGoalOutParam = 29
					Case 2 ' Max Velocity 
						If Direction = 1 Then
							GetGSCGoalOutParam = 3
						Else
							GetGSCGoalOutParam = 4
						End If
					Case 3 ' Min Velocity 
						If Direction = 1 Then
							GetGSCGoalOutParam = 1
						Else
							GetGSCGoalOutParam = 2
						End If
					Case 5 ' Element Cost 
						If Direction = 1 Then
							GetGSCGoalOutParam = 9
						Else
							GetGSCGoalOutParam = 10
						End If
					Case 6 ' Element Weight 
						If Direction = 1 Then
							GetGSCGoalOutParam = 7
						Else
							GetGSCGoalOutParam = 8
						End If
					Case 4 ' Pressure 
						If Direction = 1 Then
							GetGSCGoalOutParam = 14
						Else
							GetGSCGoalOutParam = 15
						End If
					Case Else
						WriteLog()
				End Select

			Case 1
				Select Case GoalIndex
					Case 1 'Diameter
						GetGSCGoalOutParam = 29
					Case 2 ' Max Velocity 
						If Direction = 1 Then
							GetGSCGoalOutParam = 3
						Else
							GetGSCGoalOutParam = 4
						End If
					Case 3 ' Min Velocity 
						If Direction = 1 Then
							GetGSCGoalOutParam = 1
						Else
							GetGSCGoalOutParam = 2
						End If
					Case 4 ' Element Cost 
						If Direction = 1 Then
							GetGSCGoalOutParam = 9
						Else
							GetGSCGoalOutParam = 10
						End If
					Case 5 ' Element Weight 
						If Direction = 1 Then
							GetGSCGoalOutParam = 7
						Else
							GetGSCGoalOutParam = 8
						End If
					Case 6 ' Pressure
						If Direction = 1 Then
							GetGSCGoalOutParam = 14
						Else
							GetGSCGoalOutParam = 15
						End If
					Case Else
						WriteLog()
				End Select

			Case 9
				Select Case GoalIndex
					Case 1 'Diameter
						GetGSCGoalOutParam = 29
					Case 2 ' Max Velocity 
						If Direction = 1 Then
							GetGSCGoalOutParam = 3
						Else
							GetGSCGoalOutParam = 4
						End If
					Case 3 ' Min Velocity 
						If Direction = 1 Then
							GetGSCGoalOutParam = 1
						Else
							GetGSCGoalOutParam = 2
						End If
					Case 4 ' Element Cost 
						If Direction = 1 Then
							GetGSCGoalOutParam = 9
						Else
							GetGSCGoalOutParam = 10
						End If
					Case 5 ' Element Weight 
						If Direction = 1 Then
							GetGSCGoalOutParam = 7
						Else
							GetGSCGoalOutParam = 8
						End If
					Case 6 ' Element Volume
						GetGSCGoalOutParam = 52
					Case 7 'Condition 
						GetGSCGoalOutParam = 11

					Case 8 ' Emitter exponent
						GetGSCGoalOutParam = -7 ' uses depth of fill above the top of the pipe
					Case 11 ' Emitter flow
						GetGSCGoalOutParam = -23
					Case 9 ' Status
						GetGSCGoalOutParam = -9

					Case 10
						If Direction = 1 Then
							GetGSCGoalOutParam = 14
						Else
							GetGSCGoalOutParam = 15
						End If
					Case Else
						WriteLog()
				End Select
			Case 11
				Select Case GoalIndex
					Case 0 'Flow
						If Direction = 1 Then
							GetGSCGoalOutParam = 3
						Else
							GetGSCGoalOutParam = 4
						End If
					Case 1 ' Status
						If Direction = 1 Then
							GetGSCGoalOutParam = 9
						Else
							GetGSCGoalOutParam = 10
						End If
					Case Else
						WriteLog()
				End Select
			Case 3
				Select Case GoalIndex
					Case 0 'Flow
						If Direction = 1 Then
							GetGSCGoalOutParam = 3
						Else
							GetGSCGoalOutParam = 4
						End If
					Case 1 'Setting
						If Direction = 1 Then
							GetGSCGoalOutParam = 1
						Else
							GetGSCGoalOutParam = 2
						End If
					Case 2 ' Status
						If Direction = 1 Then
							GetGSCGoalOutParam = 9
						Else
							GetGSCGoalOutParam = 10
						End If
					Case 3 'Condition
						If Direction = 1 Then
							GetGSCGoalOutParam = 7
						Else
							GetGSCGoalOutParam = 8
						End If
					Case Else
						WriteLog()
				End Select
			Case 15 'Pressure Regulating Valve
				Select Case GoalIndex
					Case 0 ' Pressure Setting 
						GetGSCGoalOutParam = -7
					Case 1 'Type
						GetGSCGoalOutParam = 30
					Case 2 'Sleeve Diameter
						GetGSCGoalOutParam = 29

					Case 3 'flow
						If Direction = 1 Then
							GetGSCGoalOutParam = 3
						Else
							GetGSCGoalOutParam = 4
						End If
					Case 4 'Setting
						If Direction = 1 Then
							GetGSCGoalOutParam = 1
						Else
							GetGSCGoalOutParam = 2
						End If

					Case 6 'Status
						If Direction = 1 Then
							GetGSCGoalOutParam = 9
						Else
							GetGSCGoalOutParam = 10
						End If
					Case 7 'Condition
						If Direction = 1 Then
							GetGSCGoalOutParam = 7
						Else
							GetGSCGoalOutParam = 8
						End If
					Case 5 'Pressure (PSV)
						If Direction = 1 Then
							GetGSCGoalOutParam = 14
						Else
							GetGSCGoalOutParam = 15
						End If
					Case Else
						WriteLog()
				End Select
			Case 4
				Select Case GoalIndex
					Case 0 'Slope
						GetGSCGoalOutParam = 28
					Case 1 'Kh
						GetGSCGoalOutParam = 27
					Case Else
						WriteLog()
				End Select
			Case 17
				Select Case GoalIndex
					Case 0 'Pressure Setting 
						GetGSCGoalOutParam = 30
					Case 1 'Type
						GetGSCGoalOutParam = 29
					Case 2 'Flow
						If Direction = 1 Then
							GetGSCGoalOutParam = 3
						Else
							GetGSCGoalOutParam = 4
						End If
					Case 3 ' Setting
						If Direction = 1 Then
							GetGSCGoalOutParam = 1
						Else
							GetGSCGoalOutParam = 2
						End If
					Case 4 ' Cost
						If Direction = 1 Then
							GetGSCGoalOutParam = 9
						Else
							GetGSCGoalOutParam = 10
						End If
					Case 5 ' Pressure
						If Direction = 1 Then
							GetGSCGoalOutParam = 7
						Else
							GetGSCGoalOutParam = 8
						End If
					Case 6 ' Suction Pressure
						GetGSCGoalOutParam = -3
					Case 7 ' Discharge Pressure
						GetGSCGoalOutParam = -4
					Case 8 'Sleeve Diameter
						GetGSCGoalOutParam = -7
					Case 9 ' Tank Level
						If Direction = 1 Then
							GetGSCGoalOutParam = 14
						Else
							GetGSCGoalOutParam = 15
						End If
					Case 10 'Hydropneumatic pressure ratio
						GetGSCGoalOutParam = -28
					Case 11 'Pump turndown 
						GetGSCGoalOutParam = -37
					Case Else
						WriteLog()
				End Select
			Case 2
				Select Case GoalIndex
					Case 0 'Slope
						GetGSCGoalOutParam = 28
					Case 1 'Kh
						GetGSCGoalOutParam = 27
					Case Else
						WriteLog()
				End Select
			Case 16
				Select Case GoalIndex
					Case 0 'Slope
						GetGSCGoalOutParam = 28
					Case 1 'Kh
						GetGSCGoalOutParam = 27
					Case Else
						WriteLog()
				End Select
			Case 7 '  Valve
				Select Case GoalIndex
					Case 0 'Flow
						If Direction = 1 Then
							GetGSCGoalOutParam = 3
						Else
							GetGSCGoalOutParam = 4
						End If
					Case 1 'Setting
						If Direction = 1 Then
							GetGSCGoalOutParam = 1
						Else
							GetGSCGoalOutParam = 2
						End If
					Case 2 ' Status
						If Direction = 1 Then
							GetGSCGoalOutParam = 9
						Else
							GetGSCGoalOutParam = 10
						End If
					Case 3 'Condition
						If Direction = 1 Then
							GetGSCGoalOutParam = 7
						Else
							GetGSCGoalOutParam = 8
						End If
					Case 4 'Pressure (PSV)
						If Direction = 1 Then
							GetGSCGoalOutParam = 14
						Else
							GetGSCGoalOutParam = 15
						End If
					Case Else
						WriteLog()
				End Select
			Case 27 ' pressure Breaker Valve
				Select Case GoalIndex
					Case 0 'Flow
						If Direction = 1 Then
							GetGSCGoalOutParam = 3
						Else
							GetGSCGoalOutParam = 4
						End If
					Case 1 'Setting
						If Direction = 1 Then
							GetGSCGoalOutParam = 1
						Else
							GetGSCGoalOutParam = 2
						End If
					Case 2 ' Status
						If Direction = 1 Then
							GetGSCGoalOutParam = 9
						Else
							GetGSCGoalOutParam = 10
						End If
					Case 3 'Condition
						If Direction = 1 Then
							GetGSCGoalOutParam = 7
						Else
							GetGSCGoalOutParam = 8
						End If
					Case 4 'Pressure (PBV)
						If Direction = 1 Then
							GetGSCGoalOutParam = 14
						Else
							GetGSCGoalOutParam = 15
						End If
					Case Else
						WriteLog()
				End Select
		End Select

	End Function

	''' <summary>
	''' There is no bounds check, so Index must lie within DesignVariableValue.
	''' </summary>
	Public Function GetDesignVariableValue(ByRef Index As Integer) As Double
		GetDesignVariableValue = DesignVariableValue(Index)
	End Function

	''' <summary>
	''' Only indices 1 to 3 are known; anything else returns an empty string. The default
	''' LocalFormat 1 gives the abbreviation, two spaces, then the full name through AddParen, and
	''' format 3 puts the full name first. A format outside 0 to 3 returns Nothing.
	''' </summary>
	Public Function GetGSCSearchMethodText(ByRef Index As Integer, Optional ByRef LocalFormat As Integer = 1) As String

		Dim CompleteText As String
		Dim PartialText As String
		Dim TempText As String

		Select Case Index
			Case 1
				CompleteText = "Modified Method of Feasible Directions"
				PartialText = "MMFD"
			Case 2
				CompleteText = "Sequential Linear Programming"
				PartialText = "SLP"
			Case 3
				CompleteText = "Sequential Quadratic Programming"
				PartialText = "SQP"
			Case Else
				GetGSCSearchMethodText = ""
				Exit Function
		End Select

		Select Case LocalFormat
			Case 0 'Full text only.
				TempText = CompleteText
			Case 1 'Default case
				TempText = PartialText
				TempText = TempText & "  " & CommonStrings.AddParen(CompleteText, False)
			Case 2 'Partial text only.
				TempText = PartialText
			Case 3 ' Reserve
				TempText = CompleteText
				TempText = TempText & "  " & CommonStrings.AddParen(PartialText, False)
		End Select

		GetGSCSearchMethodText = TempText

	End Function

	''' <summary>
	''' The short and full names are the same here, so formats 1 and 3 repeat the name. The default
	''' format is 0, unlike the search method text.
	''' </summary>
	Public Function GetGSCGoalSeekMethodText(ByVal Index As Integer, Optional ByVal LocalFormat As Integer = 0) As String

		Dim CompleteText As String
		Dim PartialText As String
		Dim TempText As String

		Select Case Index
			Case 0
				CompleteText = "Least Squares"
				PartialText = CompleteText
			Case 1
				CompleteText = "Beta Method"
				PartialText = CompleteText
			Case Else
				GetGSCGoalSeekMethodText = ""
				Exit Function
		End Select


		Select Case LocalFormat
			Case 0 'Full text only.
				TempText = CompleteText
			Case 1 'Default case
				TempText = PartialText
				TempText = TempText & "  " & CommonStrings.AddParen(CompleteText, False)
			Case 2 'Partial text only.
				TempText = PartialText
			Case 3
				TempText = CompleteText
				TempText = TempText & "  " & CommonStrings.AddParen(PartialText, False)
		End Select

		GetGSCGoalSeekMethodText = TempText

	End Function

	''' <summary>
	''' Indices 1 to 9 are known, and any other index returns Nothing. Only index 1 can carry the
	''' "(Default)" suffix.
	''' </summary>
	Public Function GetGoalSeekMethodText(ByVal Index As Integer, Optional ByVal ShowDefaultText As Boolean = False) As String
		Dim LocalText As String
		Select Case Index
			Case 1
				LocalText = "Modified Method of Feasible Directions"
				If ShowDefaultText Then
					LocalText = LocalText & " (Default)"
				End If
			Case 2
				LocalText = "Sequential Linear Programming"
			Case 3
				LocalText = "Sequential Quadratic Programming"
			Case 4
				LocalText = "Modern Penalty Method"
			Case 5
				LocalText = "Genetic Algorithm"
			Case 6
				LocalText = "Genetic Algorithm - Start Continuous MMFD"
			Case 7
				LocalText = "Genetic Algorithm - Start Continuous SQP"
			Case 8
				LocalText = "Genetic Algorithm - Start Continuous SLP"
			Case 9
				LocalText = "Genetic Algorithm - Start Continuous MPM"
		End Select

		GetGoalSeekMethodText = LocalText
	End Function

	''' <summary>
	''' In GSC access mode, only the continuous best is reset, to the negated flag value. Otherwise
	''' both bests take the flag value unchanged.
	''' </summary>
	Public Sub ClearBestObjective()
		Dim ObjectiveIndex As Integer
		Dim ObjectiveUnits As Boolean
		If FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then
			ObjectiveIndex = 3
			ObjectiveUnits = False
			BestFeasibleContinuousObjective = -GetSpecialOutputFlags(ObjectiveIndex, ObjectiveUnits)
		Else
			ObjectiveIndex = 3
			ObjectiveUnits = False
			BestFeasibleContinuousObjective = GetSpecialOutputFlags(ObjectiveIndex, ObjectiveUnits)
			ObjectiveIndex = 3
			ObjectiveUnits = False
			BestFeasibleDiscreteObjective = GetSpecialOutputFlags(ObjectiveIndex, ObjectiveUnits)
		End If

	End Sub


	Public Sub XferOptCostInfo(Optional ByVal FromCostSettings As Boolean = False)
		Dim L As Integer
		' In EXE mode errors are skipped silently, so a failed copy leaves later entries unset
		' instead of stopping.
		If EXE_Mode Then
			On Error Resume Next
		End If

		' The copy direction depends on whether automated sizing is used. If it is, the
		' optimization data feeds CostSettings; otherwise, or when the cost settings window has
		' just stored CostSettings (FromCostSettings), CostSettings feeds the optimization data.
		If IsAutomatedSizingUsedAny() And Not FromCostSettings Then
			Select Case OptimizationData.OptimizeLevel
				' Any nonzero OptimizeLevel becomes cost level 2, while the reverse branch copies
				' CostLevel straight back, so a level of 1 returns as 2 after a round trip.
				Case 0
					CostSettings.CostLevel = 0
				Case Else
					CostSettings.CostLevel = 2
			End Select
			With OptimizationData
				CostSettings.CostDataType = .ObjectiveCategory
				CostSettings.NumCostTypes = .NumObjectiveCostTypes
				' CostSettings.CostType must already be sized (Initialize gives indices 0 to 14).
				' Index 0 is never filled, and NumCostTypes above 14 runs past the array.
				For L = 1 To CostSettings.NumCostTypes
					CostSettings.CostType(L) = .ObjectiveCostType(L)
				Next L
			End With
		Else
			With CostSettings
				OptimizationData.OptimizeLevel = .CostLevel
				OptimizationData.ObjectiveCategory = .CostDataType
				OptimizationData.NumObjectiveCostTypes = .NumCostTypes
				' The ReDim drops any cost types OptimizationData held before.
				ReDim OptimizationData.ObjectiveCostType(14)
				For L = 1 To OptimizationData.NumObjectiveCostTypes
					OptimizationData.ObjectiveCostType(L) = .CostType(L)
				Next L

			End With
		End If


	End Sub

	' 1025 Revisited this routine as a result of installing the C1Chart.dll
	' There was a division by zero computation in the Log function if the input value was
	' zero.
	Public Function GetObjectiveString(Optional ByVal ObjType As Integer = 2) As String
		Dim LocalValue As Double
		Dim OrderMagnitude As Integer

		LocalValue = GetObjectiveValue(ObjType)

		' Values at or above 10^30 mean there is no objective yet, and they display as an empty
		' string.
		If LocalValue >= 10 ^ 30 Then
			GetObjectiveString = ""
		ElseIf LocalValue > 0 Then
			' 2.302585 is ln 10, so this is log10 plus one, rounded by CInt. Examples: 1234.5
			' gives 4 (Standard format), 50 gives 3 ("0.00"), and 0.05 gives 0 ("0.000").
			OrderMagnitude = CInt(Math.Log(LocalValue) / 2.302585 + 1)
			If OrderMagnitude > 3 Then
				GetObjectiveString = Format(LocalValue, "Standard")
			ElseIf OrderMagnitude > 1 Then
				GetObjectiveString = Format(LocalValue, "0.00")
			Else
				If OrderMagnitude < -2 Then
					GetObjectiveString = Format(LocalValue, "Standard")
				Else
					' This is only reached for magnitudes -2 to 1, so the zero count
					' 3 - OrderMagnitude stays between 2 and 5.
					GetObjectiveString = Format(LocalValue, "0." & "".PadRight(3 - OrderMagnitude, CChar("0")))
				End If
			End If
		Else
			GetObjectiveString = Format(LocalValue, "Standard")
		End If

	End Function

	Public Function GetObjectiveValue(Optional ByVal ObjType As Integer = 2, Optional ByVal ConvertToUserUnits As Boolean = True) As Double
		Dim LocalValue As Double
		Dim ObjectUserUnits As Single


		If FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then
			'7---VB6NOTE -- This is NOT Implemented in GetObjectiveValueCode as
			'      of 6/29/09
			LocalValue = objective
			ObjectUserUnits = 1.0!
		Else
			If ObjType <= 2 Then
				' A category other than monetary or engineering leaves the factor at 0, so the
				' result is 0 unless conversion is turned off.
				Select Case OptimizationData.ObjectiveCategory
					Case optobjCategoryEnum.optobjCatMonetary
						ObjectUserUnits = Convert_From_USDollars(CostSettings.UserCostUnits)
					Case optobjCategoryEnum.optobjCatEngineering
						ObjectUserUnits = ConvertEngCostValue(OptimizationData.ObjectiveCostType(1), 1.0!, CostSettings.UserCostUnits)
				End Select
			End If

			If ObjType = 1 Then
				LocalValue = ContinuousObjective
			ElseIf ObjType = 2 Then
				' Only ObjType 2 applies ObjScaleFactor; ObjType 1 returns the continuous
				' objective unscaled.
				LocalValue = objective * OptimizationData.ObjScaleFactor
			Else
				' Any other ObjType returns the raw objective without unit conversion, even though
				' a factor was computed above for ObjType 0 or below.
				LocalValue = objective
				ObjectUserUnits = 1.0!
			End If

		End If


		If ConvertToUserUnits = False Then
			ObjectUserUnits = 1.0!
		End If


		' The 10^30 test reads objective even when ObjType 1 returns ContinuousObjective. A zero
		' or negative value falls through, and the function returns its default of 0.
		If objective >= 10 ^ 30 Then
			GetObjectiveValue = 0
		ElseIf LocalValue > 0 Then
			GetObjectiveValue = LocalValue * ObjectUserUnits
		End If


	End Function


	Private Sub UpdateGSCBetaMethodConstraints(Optional ByVal InitializeConstraints As Boolean = False)

		Dim LastActiveGoalIndex As Integer
		Dim Index As Integer
		Dim GoalValueSolver As Single
		Dim ValueSolver As Single
		Dim ScaleFactor As Single
		Dim MaxConstraintValue As Object
		Dim MinConstraintValue As Object

		LastActiveGoalIndex = 0

		If InitializeConstraints Then
			' A non-negative value in control slot 27 is used as a fixed beta; a negative value
			' asks for one derived from the current constraints.
			If GSCData.DOTCtrlData(27).ParamVal >= 0 Then
				GSCBeta = GSCData.DOTCtrlData(27).ParamVal
			Else
				GSCBeta = 0
				' The recursive call runs with InitializeConstraints False, so it cannot recurse
				' again; it only fills ConstraintValue with beta at zero so the spread below can
				' seed beta.
				Call UpdateGSCBetaMethodConstraints()
				Call Find_MaxMin_AbsoluteValues_In_Array(ConstraintValue, NumConstraints, MaxConstraintValue, MinConstraintValue)
				' Beta starts at 90% of the largest absolute unshifted constraint. For example, a
				' largest magnitude of 2.0 gives beta 1.8, so the worst goal starts slightly
				' outside the band (2.0 - 1.8 = 0.2 > 0). The loop below then recomputes every
				' constraint with this beta.
				GSCBeta = 0.9 * MaxConstraintValue
			End If
		End If


		For Index = 1 To GSCManager.NumGoals
			With GSCManager.GoalObj(Index)
				If .Apply Then
					' Only applied goals consume constraint slots, so slot pairs follow the count
					' of applied goals, not the goal index.
					LastActiveGoalIndex = LastActiveGoalIndex + 1
					GoalValueSolver = .GoalValueSolver
					ScaleFactor = 1

					' Control slot 24 picks how the value is fed in: 0 raw value, 1 offset from
					' the goal, 2 raw value times the goal weighting, 3 offset times the
					' weighting.
					Select Case NearInteger(GSCData.DOTCtrlData(24).ParamVal, True)
						Case 0
							ValueSolver = .GetCurrentSolverValue()
						Case 1
							ValueSolver = .GetCurrentSolverValue() - GoalValueSolver
							GoalValueSolver = 0
						Case 2
							ValueSolver = .GetCurrentSolverValue()
							ScaleFactor = .GoalWeighting
						Case 3
							ValueSolver = .GetCurrentSolverValue() - GoalValueSolver
							GoalValueSolver = 0
							ScaleFactor = .GoalWeighting
					End Select

					' A goal within 0.0001 of zero uses the absolute deviation, since dividing by
					' it would blow up. Modes 1 and 3 set the goal to zero above, so they always
					' land here.
					If Math.Abs(GoalValueSolver) < 0.0001 Then
						' Each applied goal uses two consecutive slots, 2k-1 and 2k, holding
						' +d-beta and -d-beta. Both are at or below zero only when the deviation d
						' lies within plus or minus beta. ConstraintValue must hold at least twice
						' the number of applied goals.
						ConstraintValue((2 * LastActiveGoalIndex) - 1) = (ValueSolver * ScaleFactor) - GSCBeta
						ConstraintValue(2 * LastActiveGoalIndex) = (-ValueSolver * ScaleFactor) - GSCBeta
					ElseIf Math.Abs(GoalValueSolver) > 0 Then
						' Otherwise the deviation is relative to the goal's size: value 110
						' against goal 100 gives 0.1 before scaling.
						ConstraintValue((2 * LastActiveGoalIndex) - 1) = (((ValueSolver - GoalValueSolver) / Math.Abs(GoalValueSolver)) * ScaleFactor) - GSCBeta
						ConstraintValue(2 * LastActiveGoalIndex) = (-((ValueSolver - GoalValueSolver) / Math.Abs(GoalValueSolver)) * ScaleFactor) - GSCBeta
					End If

				End If
			End With

		Next Index


	End Sub

	Public Sub FillCommonSizeGroups_DEAD(ByRef LocalTreeView As System.Windows.Forms.TreeView, ByRef PipeTags() As Integer, ByRef PipeIndexes() As Integer, ByRef OnlyShowCustomGroups As Boolean, ByRef NumBasisLinks As Integer, ByRef NumLinks As Integer, ByRef NumUnsizedPipes As Integer)

	End Sub


	''' <summary>
	''' LinkData below zero marks a basis pipe. A group with no basis gets its first pipe as basis,
	''' with the group tag set to that pipe's Number, and an empty group gets tag 0. Other pipes'
	''' LinkData is not touched.
	''' </summary>
	Public Sub ResetAllLinkBasisPipes_DEAD()
		Dim FoundBasis As Boolean
		Dim GroupIndex As Integer
		Dim L As Integer
		Dim TempIndex As Integer

		For GroupIndex = 1 To WkspGroups.NumGroups
			FoundBasis = False
			With WkspGroups.Item(GroupIndex)
				If .NumPipes > 0 Then
					For L = 1 To .NumPipes
						TempIndex = .Item(L)
						If PipeObj(TempIndex).LinkData < 0 Then
							FoundBasis = True
							Exit For
						End If
					Next L
					If Not FoundBasis Then
						.SizeGroupPipeLinkTag = PipeObj(.Item(1)).Number
						PipeObj(.Item(1)).LinkData = -1
					End If
				Else
					.SizeGroupPipeLinkTag = 0
				End If
			End With
		Next GroupIndex
	End Sub

	''' <summary>
	''' LinkData convention: -1 marks a group's basis pipe, a positive value is the Number of the
	''' basis pipe it follows, and 0 means unlinked. SizeGroupPipeLinkTag holds the basis pipe's
	''' Number, or 0 for none. Nothing changes unless automated sizing is used. The links of the whole
	''' model are set from the groups only with Custom Common Size Groups chosen; otherwise the links
	''' given in the pipe windows stand.
	''' </summary>
	Public Sub ResetLinksFromCustomSizeGroups(Optional ByVal SinglePipeOnly As Boolean = False, Optional ByVal SinglePipeIndex As Integer = -1, Optional ByVal OldGroupIndex As Integer = -1, Optional ByVal NewGroupIndex As Integer = -1)

		Dim GroupIndex As Integer
		Dim L As Integer
		Dim TempIndex As Integer
		Dim TestTag As Integer
		Dim NumBasisPipes As Integer
		Dim BasisIndex As Integer
		Dim BasisTag As Integer

		If SinglePipeIndex > 0 Then
			Dim TestIndex As Integer = PipeObj(SinglePipeIndex).Number
		End If

		If IsAutomatedSizingUsedAny() Then

			If SinglePipeOnly = True Then
				' Force an update of the group object indices
				If OldGroupIndex > 0 Then
					' Indices are refreshed first so that NumPipes and Item reflect the groups
					' after the move.
					WkspGroups.Item(OldGroupIndex).SetObjectIndices()
				End If
				If NewGroupIndex > 0 Then
					WkspGroups.Item(NewGroupIndex).SetObjectIndices()
				End If

				If OldGroupIndex > 0 Then
					' If the moved pipe was the old group's basis and pipes remain, the first
					' remaining pipe becomes the basis and every other pipe is relinked to it.
					TestTag = WkspGroups.Item(OldGroupIndex).SizeGroupPipeLinkTag
					If SinglePipeIndex = PipeIndexFromTag(TestTag) Then
						If WkspGroups.Item(OldGroupIndex).NumPipes > 0 Then
							' This indizes the pipe was the old basis pipe and the old group
							' has more than one pipe.  To avoid a null basis pipe, we pick
							' the first pipe in the group to be the new basis pipe.
							' Reset Old Group link pipes.
							BasisIndex = WkspGroups.Item(OldGroupIndex).Item(1)
							BasisTag = WkspGroups.Item(OldGroupIndex).PipeTag(1)
							WkspGroups.Item(OldGroupIndex).SizeGroupPipeLinkTag = BasisTag
							PipeObj(WkspGroups.Item(OldGroupIndex).Item(1)).LinkData = -1


							For L = 1 To WkspGroups.Item(OldGroupIndex).NumPipes
								If WkspGroups.Item(OldGroupIndex).Item(L) <> BasisIndex Then
									PipeObj(WkspGroups.Item(OldGroupIndex).Item(L)).LinkData = BasisTag
								End If
							Next L
						End If
					End If
					If NewGroupIndex > 0 Then
						' A pipe alone in its new group becomes that group's basis.
						If WkspGroups.Item(NewGroupIndex).NumPipes = 1 Then
							WkspGroups.Item(NewGroupIndex).SizeGroupPipeLinkTag = PipeObj(SinglePipeIndex).Number
							PipeObj(SinglePipeIndex).LinkData = -1

						ElseIf WkspGroups.Item(NewGroupIndex).SizeGroupPipeLinkTag = 0 Then
							' When pipe in the here group is not conected with 
							' pipe in new group, ensure the group has a link pipe
							BasisIndex = WkspGroups.Item(NewGroupIndex).Item(1)
							BasisTag = WkspGroups.Item(NewGroupIndex).PipeTag(1)
							WkspGroups.Item(NewGroupIndex).SizeGroupPipeLinkTag = BasisTag
							PipeObj(WkspGroups.Item(NewGroupIndex).Item(1)).LinkData = -1
							' The loop starts at 2 because item 1 was just made the basis.
							For L = 2 To WkspGroups.Item(NewGroupIndex).NumPipes
								If WkspGroups.Item(NewGroupIndex).Item(L) <> BasisIndex Then
									PipeObj(WkspGroups.Item(NewGroupIndex).Item(L)).LinkData = BasisTag
								End If
							Next L

						ElseIf PipeObj(SinglePipeIndex).Number <> WkspGroups.Item(NewGroupIndex).SizeGroupPipeLinkTag Then
							' Otherwise the moved pipe follows the existing basis, unless it is
							' that basis itself.
							PipeObj(SinglePipeIndex).LinkData = WkspGroups.Item(NewGroupIndex).SizeGroupPipeLinkTag
						End If
					Else
						' With no new group, the pipe is left unlinked.
						PipeObj(SinglePipeIndex).LinkData = 0
					End If

				ElseIf NewGroupIndex > 0 Then
					If WkspGroups.Item(NewGroupIndex).NumPipes = 1 Then
						WkspGroups.Item(NewGroupIndex).SizeGroupPipeLinkTag = PipeObj(SinglePipeIndex).Number
						PipeObj(SinglePipeIndex).LinkData = -1

					ElseIf WkspGroups.Item(NewGroupIndex).SizeGroupPipeLinkTag = 0 Then
						' When pipe in the here group is not conected with 
						' pipe in new group, ensure the group has a link pipe
						BasisIndex = WkspGroups.Item(NewGroupIndex).Item(1)
						BasisTag = WkspGroups.Item(NewGroupIndex).PipeTag(1)
						WkspGroups.Item(NewGroupIndex).SizeGroupPipeLinkTag = BasisTag
						PipeObj(WkspGroups.Item(NewGroupIndex).Item(1)).LinkData = -1
						For L = 2 To WkspGroups.Item(NewGroupIndex).NumPipes
							If WkspGroups.Item(NewGroupIndex).Item(L) <> BasisIndex Then
								PipeObj(WkspGroups.Item(NewGroupIndex).Item(L)).LinkData = BasisTag
							End If
						Next L

					ElseIf PipeObj(SinglePipeIndex).Number <> WkspGroups.Item(NewGroupIndex).SizeGroupPipeLinkTag Then
						PipeObj(SinglePipeIndex).LinkData = WkspGroups.Item(NewGroupIndex).SizeGroupPipeLinkTag
					End If
				Else
					PipeObj(SinglePipeIndex).LinkData = 0
				End If
			ElseIf OptimizationData.CommonSizeGroupType = comsizegroupEnum.comsizegroupCustomGroups Then
				' Initialize the link data to 0 as a marker for later
				' see issue 1219

				For TempIndex = 1 To MaxPipeIndex
					' Clearing LinkData first lets 0 mean "not yet assigned" in the pass below.
					' Pipes with OptimizeFlag under 4 keep their LinkData and never join a group
					' link.
					If PipeObj(TempIndex).OptimizeFlag >= 4 Then
						PipeObj(TempIndex).LinkData = 0
					End If
				Next TempIndex

				For GroupIndex = 1 To WkspGroups.NumGroups
					If WkspGroups.Item(GroupIndex).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
						WkspGroups.Item(GroupIndex).SetObjectIndices()
						NumBasisPipes = 0
						' The tag stays 0 if the group has no eligible pipe.
						WkspGroups.Item(GroupIndex).SizeGroupPipeLinkTag = 0
						For L = 1 To WkspGroups.Item(GroupIndex).NumPipes
							TempIndex = WkspGroups.Item(GroupIndex).Item(L)
							If TempIndex = 0 Then
								' An index of 0 falls back to a lookup by tag; a pipe still not
								' found is skipped.
								TempIndex = PipeIndexFromTag(WkspGroups.Item(GroupIndex).PipeTag(L))
							End If

							If TempIndex > 0 Then
								If PipeObj(TempIndex).OptimizeFlag >= 4 Then
									' A pipe already assigned by an earlier group keeps that link,
									' so a pipe in two common-size groups follows the first one.
									If PipeObj(TempIndex).LinkData = 0 Then
										If NumBasisPipes = 0 Then
											PipeObj(TempIndex).LinkData = -1
											' NumBasisPipes holds the basis pipe's index, not a
											' count; 0 means the group has no basis yet.
											NumBasisPipes = TempIndex
											WkspGroups.Item(GroupIndex).SizeGroupPipeLinkTag = PipeObj(TempIndex).Number
										Else
											PipeObj(TempIndex).LinkData = PipeObj(NumBasisPipes).Number
										End If
									End If
								End If
							End If
						Next L
					End If

				Next GroupIndex
			End If
		End If

	End Sub


	''' <summary>
	''' Counts groups of whichever type is passed, not only common-size groups, and returns 0 when
	''' there are none.
	''' </summary>
	Public Function GetNumCommonSizeGroups(ByVal LocalGroupType As CGroup.grouptypeEnum) As Integer
		Dim TotalGroups As Integer
		Dim GroupIndex As Integer
		TotalGroups = 0
		For GroupIndex = 1 To WkspGroups.NumGroups
			If WkspGroups.Item(GroupIndex).GroupType = LocalGroupType Then
				TotalGroups = TotalGroups + 1
			End If
		Next GroupIndex
		GetNumCommonSizeGroups = TotalGroups
	End Function

End Module
