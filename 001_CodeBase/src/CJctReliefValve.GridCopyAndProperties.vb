' Copies chosen relief-valve settings from another junction into this one, guided by the checked
' rows of a global edit grid, and defines the properties those copies write through.
' CopyJctTypeDataFromGrid reads each checked row's RowData to pick a settings group, then assigns
' values through property setters. Many of those setters recompute derived values, such as
' square-foot areas, the solver diameter, the base area or the loss factor. LoadFlag is forced
' True for the whole copy and CalcBaseArea runs once with it False before the caller's value is
' restored. Constraint names sit in a 1-based array sized by mvarNumConstraints, which
' FindConstraint and GetConstraintIndexForJunction search and RemoveConstraint shrinks.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Class CJctReliefValve

    ' Loss types (LossType) as the copy code names them: 0 a Cv and 7 a Kv (closed at 0), 1 a K
    ' factor (closed at -1), 3 a variable loss curve with its reference density, 5 and 8 the
    ' variable Cv and Kv tables.
    Private Enum lossTypeEnum
        losstypeCv_Coeff = 0
        losstypeKTable = 1
        losstypeCoefficient = 3
        losstypeCvTable = 5
        losstypeKv_Coeff = 7
        losstypeKvTable = 8
        ' The same loss types as the property check names them: Cv and Kv with Xt, the loss
        ' coefficient, the curve (3, with its reference density) and the XY data (4), the
        ' variable tables (5, 6 and 8).
        ValveLossCvKv = 0
        ValveLossLossCoeff = 1
        ValveLossCDASet = 3
        ValveLossCDASolver = 4
        ValveLossVariableKc = 5
        ValveLossCvKvManu = 6
        ValveLossAdvanced = 7
        ValveLossVariableCvKv = 8
    End Enum

    ' Opening type that follows variable data.
    Private Enum jctreliefvalveopeningEnum
        jctreliefvalveopeningvariable = 2
    End Enum

    ' Closing type that follows variable data.
    Private Enum jctreliefvalveclosingEnum
        jctreliefvalveclosingvariable = 2
    End Enum

    ' Choices of the constraint cell of the global edit grid.
    Private Enum jctgridconstraintOptionEnum
        ''' <summary>
        ''' CopyJctTypeDataFromGrid reads the constraint combo text as one of these: 0 replaces this
        ''' list with the source's names, 1 adds only source names not already here, 2 removes the
        ''' source's names from this list.
        ''' </summary>
        jctgridOptConstraintsAllThisOne = 0
        jctgridOptConstraintsThisOneOrAll = 1
        jctgridOptConstraintsRemoveThisOne = 2
    End Enum
	
	''' <summary>
	''' Linear, exact-match search over slots 1 to mvarNumConstraints. On the first hit it returns
	''' True and writes that slot to ConstraintIndex. Otherwise it returns False and leaves
	''' ConstraintIndex unchanged. With zero constraints the loop does not run.
	''' </summary>
	Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean
		
		' In EXE_Mode any runtime error is skipped and execution goes on at the next statement.
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		
		FindConstraint = False
		
		For i = 1 To mvarNumConstraints
			If mvarConstraintName(i) = ConstraintName Then
				FindConstraint = True
				ConstraintIndex = i
				Exit Function
			End If
		Next 
		
	End Function
	
	''' <summary>
	''' Returns True once any row has written messages to the parent junction's error list. False
	''' means every checked row either copied or had nothing to report.
	''' </summary>
	Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
		
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		Dim nRow As Integer
		Dim ConstraintIndex As Integer
		Dim SourceJRV As CJctReliefValve
		Dim DestOpenUnitsName As String
		Dim ErrorFound As Boolean
		Dim SourceOpenUnitsName As String
		Dim AlreadyWroteSubHeadingToErrorRptFlag As Boolean
		Dim DestOpenUnits As Integer
		Dim SourceOpenUnits As Integer
		Dim DestCloseUnits As Integer
		Dim SourceCloseUnits As Integer
		
		Dim LoadFlagState As Boolean
		' The caller's LoadFlag is saved so the setters below all run with LoadFlag True. It is
		' restored at the end.
		LoadFlagState = LoadFlag
		LoadFlag = True
		AlreadyWroteSubHeadingToErrorRptFlag = False
		SourceJRV = SourceJct.JReliefValve
		
		' Every grid row is checked, row 0 included, but only rows whose column-1 checkbox is
		' checked are copied.
		For nRow = 0 To GEGrid.Rows - 1
			If GEGrid.Cell(CellPropertySettings.flexcpChecked, nRow, 1) = CellCheckedSettings.flexChecked Then
				Select Case GEGrid.RowData(nRow)
					Case jctreliefvalvelistItems.jctreliefvalvelistBalanced 
						Me.Balanced = SourceJRV.Balanced
						' An unbalanced source also turns off remote sensing and clears the remote
						' pipe, so copying Balanced = False never leaves remote sensing on.
						If SourceJRV.Balanced = False Then
							Me.UseRemoteSensing = False
							Me.RemotePipeNumber = 0
						End If
					Case jctreliefvalvelistItems.jctreliefvalvelistApplyRateLimits 
						' Rate flags only apply to a variable (2) opening or closing type. They
						' are cleared first for other types, and after the tables are copied they
						' are taken from the source only where the type is variable.
						If Me.OpeningType <> jctreliefvalveopeningEnum.jctreliefvalveopeningvariable Then
							Me.ApplyOpeningRate = False
						End If
						If Me.ClosingType <> jctreliefvalveclosingEnum.jctreliefvalveclosingvariable Then
							Me.ApplyClosingRate = False
						End If
						Me.NumberofRateDataPoints = SourceJRV.NumberofRateDataPoints 'm/be can be var
						' ReDim without Preserve throws away the old tables and gives each array
						' N+1 elements. The loop fills slots 1..N, so slot 0 keeps its default.
						' Example: N = 3 gives slots 0..3, with 1..3 copied.
						ReDim Me.FromRatePercent(Me.NumberofRateDataPoints)
						ReDim Me.ToRatePercent(Me.NumberofRateDataPoints)
						ReDim Me.MaxUserClosingRate(Me.NumberofRateDataPoints)
						ReDim Me.MaxUserOpeningRate(Me.NumberofRateDataPoints)
						For i = 1 To SourceJRV.NumberofRateDataPoints
							Me.FromRatePercent(i) = SourceJRV.FromRatePercent(i)
							Me.ToRatePercent(i) = SourceJRV.ToRatePercent(i)
							Me.MaxUserClosingRate(i) = SourceJRV.MaxUserClosingRate(i)
							Me.MaxUserOpeningRate(i) = SourceJRV.MaxUserOpeningRate(i)
						Next i
						If Me.ClosingType = jctreliefvalveclosingEnum.jctreliefvalveclosingvariable Then Me.ApplyClosingRate = SourceJRV.ApplyClosingRate
						If Me.OpeningType = jctreliefvalveopeningEnum.jctreliefvalveopeningvariable Then Me.ApplyOpeningRate = SourceJRV.ApplyOpeningRate
					' Any of these six rows copies the whole loss-model group at once, so types,
					' units, curve fit and loss value stay consistent with each other.
					Case jctreliefvalvelistItems.jctreliefvalvelistLossType, jctreliefvalvelistItems.jctreliefvalvelistLossValue, jctreliefvalvelistItems.jctreliefvalvelistRefDensity, jctreliefvalvelistItems.jctreliefvalvelistVariableDataType, jctreliefvalvelistItems.jctreliefvalvelistClosingType, jctreliefvalvelistItems.jctreliefvalvelistOpeningType
						
						Me.OpeningType = SourceJRV.OpeningType
						Me.ClosingType = SourceJRV.ClosingType
						Me.VariableDataType = SourceJRV.VariableDataType
						Me.LossType = SourceJRV.LossType
						Me.PressureType = SourceJRV.PressureType
						Me.FlowType = SourceJRV.FlowType
						Me.PressureUnits = SourceJRV.PressureUnits
						Me.FlowUnits = SourceJRV.FlowUnits
						Me.MaxGraphX = SourceJRV.MaxGraphX
						
						Me.CurveFitType = SourceJRV.CurveFitType
						Me.NumCurveFitConsts = SourceJRV.NumCurveFitConsts
						' Constants 0 through NumCurveFitConsts-1 go straight into the backing
						' array. NumCurveFitConsts is set just before, so it gives the count.
						For i = 0 To Me.NumCurveFitConsts - 1
							mvarCurveFitConstant(i) = SourceJRV.CurveFitConstant(i)
						Next i
						Me.LossValueUser = SourceJRV.LossValueUser
						
						'05/27/2005 fix full bug 5.0.14
						'Was erasing Density Correction and its units value
						Select Case Me.LossType
							Case lossTypeEnum.losstypeCoefficient
								Me.RefDensityType = SourceJRV.RefDensityType
								Me.RefDensityUserValue = SourceJRV.RefDensityUserValue 'in copy and paste also copy the user value for the ref density
								Me.RefDensityUserUnits = SourceJRV.RefDensityUserUnits 'in copy and paste also copy the user units for the ref density
							Case Else
								Me.RefDensityType = refdensityEnum.NoCorrection
								Me.RefDensityUserUnits = "None"
						End Select
						
						' The raw data file is moved only when the names differ. The old reference
						' is released for this junction in the current scenario, then the new one
						' is registered. If registration returns GE_Fail, the name becomes "None".
						With JctObj(Me.ParentJctIndex)
							If .RawDataFileName <> SourceJct.RawDataFileName Then
								If Not EmptyString(.RawDataFileName) Then
									RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
								End If
								.RawDataFileName = SourceJct.RawDataFileName
								If Not EmptyString(.RawDataFileName) Then
									i = RawDataManager.AddRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber, 1)
									If i = GREASERetCode.GE_Fail Then .RawDataFileName = "None"
								End If
							End If
						End With
						
					Case jctreliefvalvelistItems.jctreliefvalvelistBaseArea
						' Each of these three setters calls CalcBaseArea.
						Me.BaseAreaType = SourceJRV.BaseAreaType
						Me.BaseAreaValue = SourceJRV.BaseAreaValue
						Me.BaseAreaUnits = SourceJRV.BaseAreaUnits
					Case jctreliefvalvelistItems.jctreliefvalvelistValveType
						Me.ValveType = SourceJRV.ValveType
					Case jctreliefvalvelistItems.jctreliefvalvelistCrackPressure
						Me.CrackPressureType = SourceJRV.CrackPressureType
						Me.CrackPressure = SourceJRV.CrackPressure
						Me.CrackPressureUnits = SourceJRV.CrackPressureUnits
					Case jctreliefvalvelistItems.jctreliefvalvelistBackPressure
						Me.BackPressure = SourceJRV.BackPressure
						Me.BackPressureUnits = SourceJRV.BackPressureUnits
					Case jctreliefvalvelistItems.jctreliefvalvelistOverPressure
						Me.OverPressure = SourceJRV.OverPressure
						Me.OverPressureUnits = SourceJRV.OverPressureUnits
					Case jctreliefvalvelistItems.jctreliefvalvelistBlowdownPressure
						Me.BlowdownPressure = SourceJRV.BlowdownPressure
						Me.BlowdownPressureUnits = SourceJRV.BlowdownPressureUnits
					Case jctreliefvalvelistItems.jctreliefvalvelistUseRemoteSensing
						Me.UseRemoteSensing = SourceJRV.UseRemoteSensing
						Me.RemotePipeNumber = SourceJRV.RemotePipeNumber
						Me.RemoteLocationType = SourceJRV.RemoteLocationType
						Me.UseSurgeAnticipation = SourceJRV.UseSurgeAnticipation
						Me.RemoteSetpointHigh = SourceJRV.RemoteSetpointHigh
						Me.RemoteSetpointHighUnits = SourceJRV.RemoteSetpointHighUnits
						Me.RemoteSetpointLow = SourceJRV.RemoteSetpointLow
						Me.RemoteSetpointLowUnits = SourceJRV.RemoteSetpointLowUnits
					Case jctreliefvalvelistItems.jctreliefvalvelistLossMultipliers
						' The existing multipliers are cleared before the source set is copied in,
						' and the diameter unit factor is refreshed for the new data.
						Me.ClearAllLossMultipliers(False)
						mvarLossMultipliers.CopyMeFrom(SourceJRV.LossMultipliers)
						Me.SetLossMultDiamUnitFactor() '05/27/2005 fix full bug
						
					Case jctreliefvalvelistItems.jctreliefvalvelistCdA
						' Area is set before units because the units setter recomputes
						' RestrictedAreaSqFt from the area value already stored.
						Me.RestrictedArea = SourceJRV.RestrictedArea
						Me.RestrictedAreaUnits = Trim(SourceJRV.RestrictedAreaUnits)
					Case jctreliefvalvelistItems.jctreliefvalvelistFD
						Me.FD = SourceJRV.FD
					Case jctreliefvalvelistItems.jctreliefvalvelistFL
						Me.FL = SourceJRV.FL
					Case jctreliefvalvelistItems.jctreliefvalvelistID
						' ID is set before IDUnits because only the IDUnits setter recomputes
						' IDSolver from mvarID.
						Me.ID = SourceJRV.ID
						Me.IDUnits = SourceJRV.IDUnits
					Case jctreliefvalvelistItems.jctreliefvalvelistOptFlag
						Me.OptimizeFlag = SourceJRV.OptimizeFlag
					Case jctreliefvalvelistItems.jctreliefvalvelistOptConstraint
						' The combo text decides how the source's constraint names merge into this
						' list.
						If GetGEJctGridComboListEnum(geJctConstraintsComboText) = jctgridconstraintOptionEnum.jctgridOptConstraintsAllThisOne Then
							Me.ClearConstraints()
							For i = 1 To SourceJRV.NumConstraints
								Me.AddConstraint(SourceJRV.ConstraintName(i))
							Next i
						ElseIf GetGEJctGridComboListEnum(geJctConstraintsComboText) = jctgridconstraintOptionEnum.jctgridOptConstraintsThisOneOrAll Then 
							For i = 1 To SourceJRV.NumConstraints
								If Not FindConstraint(SourceJRV.ConstraintName(i)) Then
									Me.AddConstraint(SourceJRV.ConstraintName(i))
								End If
							Next i
						ElseIf GetGEJctGridComboListEnum(geJctConstraintsComboText) = jctgridconstraintOptionEnum.jctgridOptConstraintsRemoveThisOne Then 
							For i = 1 To SourceJRV.NumConstraints
								' FindConstraint supplies the slot to remove. A source name not
								' found here is skipped.
								If FindConstraint(SourceJRV.ConstraintName(i), ConstraintIndex) Then
									Me.RemoveConstraint(SourceJRV.ConstraintName(i), ConstraintIndex)
								End If
							Next i
						Else
							' Any other combo value copies no constraints and only calls WriteLog.
							WriteLog()
						End If
					Case jctreliefvalvelistItems.jctreliefvalvelistOpenTransientData
						
						ErrorFound = False
						
						' Opening transient data copies only when both valves share an opening
						' type. If not, two messages go to the parent junction's error list and
						' the label below skips the copy.
						If Me.OpeningType <> SourceJRV.OpeningType Then
							JctObj(Me.ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " - New Valve opening profile is not time based.")
							JctObj(Me.ParentJctIndex).AddStringToErrorArray("  -- Set the opening type for J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " by selecting the Time opening profile type on the Loss Model tab.")
							AlreadyWroteSubHeadingToErrorRptFlag = True
							ErrorFound = True
							GoTo SkipOpenTransientDataCopy
							
						End If
						
						' Units are compared only when the loss types differ and the source's
						' transient Y units are not "Percent", so percent data crosses loss types
						' freely. Example: destination Cv table (5) maps to 0 and source Kv
						' coefficient (7) maps to 1, so it is a mismatch. Cv table (5) against Cv
						' coefficient (0) both map to 0, so it copies.
						If Me.LossType <> SourceJRV.LossType And SourceJRV.TransientData(0).YUnits(1) <> "Percent" Then
							
							Select Case Me.LossType
								Case lossTypeEnum.losstypeCvTable, lossTypeEnum.losstypeCv_Coeff
									DestOpenUnits = 0
									DestOpenUnitsName = "Cv"
								Case lossTypeEnum.losstypeKvTable, lossTypeEnum.losstypeKv_Coeff
									DestOpenUnits = 1
									DestOpenUnitsName = "Kv"
								Case lossTypeEnum.losstypeKTable
									DestOpenUnits = 2
									DestOpenUnitsName = "K"
							End Select
							
							Select Case SourceJRV.LossType
								Case lossTypeEnum.losstypeCvTable, lossTypeEnum.losstypeCv_Coeff
									SourceOpenUnits = 0
									SourceOpenUnitsName = "Cv"
								Case lossTypeEnum.losstypeKvTable, lossTypeEnum.losstypeKv_Coeff
									SourceOpenUnits = 1
									SourceOpenUnitsName = "Kv"
								Case lossTypeEnum.losstypeKTable
									SourceOpenUnits = 2
									SourceOpenUnitsName = "K"
							End Select
							
							If DestOpenUnits <> SourceOpenUnits Then
								JctObj(Me.ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " - New Valve transient Loss Model (" & SourceOpenUnitsName & ") does not match original Valve Loss Model (" & DestOpenUnitsName & ").")
								JctObj(Me.ParentJctIndex).AddStringToErrorArray("  -- Set the transient Loss Model for J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " by selecting the correct Valve Loss Model")
								JctObj(Me.ParentJctIndex).AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " Loss Model.")
								AlreadyWroteSubHeadingToErrorRptFlag = True
								ErrorFound = True
								GoTo SkipOpenTransientDataCopy
							End If
							
						End If
						If ErrorFound = False Then
							' Set 0 holds the opening data. It is cleared, then filled from the
							' source, and PctDependentValues comes with it.
							Call Me.ClearAllTransientData(0, False)
							Me.TransientData(0).CopyMeFrom(SourceJRV.TransientData(0))
							Me.PctDependentValues = SourceJRV.PctDependentValues
						End If
						
SkipOpenTransientDataCopy: 
					' Same checks as the opening case, applied to transient set 1. The type test
					' here also compares OpeningType.
					Case jctreliefvalvelistItems.jctreliefvalvelistCloseTransientData
						
						ErrorFound = False
						
						If Me.OpeningType <> SourceJRV.OpeningType Then
							JctObj(Me.ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " - New Valve opening profile is not time based.")
							JctObj(Me.ParentJctIndex).AddStringToErrorArray("  -- Set the opening type for J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " by selecting the Time opening profile type on the Loss Model tab.")
							AlreadyWroteSubHeadingToErrorRptFlag = True
							ErrorFound = True
							GoTo SkipCloseTransientDataCopy
							
						End If
						
						' Same rule as for opening data: a unit comparison only when loss types
						' differ and the source's set 1 is not in "Percent".
						If Me.LossType <> SourceJRV.LossType And SourceJRV.TransientData(1).YUnits(1) <> "Percent" Then
							
							Select Case Me.LossType
								Case lossTypeEnum.losstypeCvTable, lossTypeEnum.losstypeCv_Coeff
									DestCloseUnits = 0
									DestOpenUnitsName = "Cv"
								Case lossTypeEnum.losstypeKvTable, lossTypeEnum.losstypeKv_Coeff
									DestCloseUnits = 1
									DestOpenUnitsName = "Kv"
								Case lossTypeEnum.losstypeKTable
									DestCloseUnits = 2
									DestOpenUnitsName = "K"
							End Select
							
							Select Case SourceJRV.LossType
								Case lossTypeEnum.losstypeCvTable, lossTypeEnum.losstypeCv_Coeff
									SourceCloseUnits = 0
									SourceOpenUnitsName = "Cv"
								Case lossTypeEnum.losstypeKvTable, lossTypeEnum.losstypeKv_Coeff
									SourceCloseUnits = 1
									SourceOpenUnitsName = "Kv"
								Case lossTypeEnum.losstypeKTable
									SourceCloseUnits = 2
									SourceOpenUnitsName = "K"
							End Select
							
							If DestCloseUnits <> SourceCloseUnits Then
								JctObj(Me.ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " - New Valve transient Loss Model (" & SourceOpenUnitsName & ") does not match original Valve Loss Model (" & DestOpenUnitsName & ").")
								JctObj(Me.ParentJctIndex).AddStringToErrorArray("  -- Set the transient Loss Model for J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " by selecting the correct Valve Loss Model")
								JctObj(Me.ParentJctIndex).AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " Loss Model.")
								AlreadyWroteSubHeadingToErrorRptFlag = True
								ErrorFound = True
								GoTo SkipCloseTransientDataCopy
							End If
							
						End If
						If ErrorFound = False Then
							' Set 1 holds the closing data. It is cleared, then filled from the
							' source, and PctDependentValues comes with it.
							Call Me.ClearAllTransientData(1, False)
							Me.TransientData(1).CopyMeFrom(SourceJRV.TransientData(1))
							Me.PctDependentValues = SourceJRV.PctDependentValues
						End If
						
SkipCloseTransientDataCopy: 
					Case jctreliefvalvelistItems.jctreliefvalvelistTransientSpecialCondition
						Me.TransientSpecialCondition = SourceJRV.TransientSpecialCondition
				End Select
			End If
		Next nRow
		
		SourceJRV = Nothing
		
		' LoadFlag is briefly False so CalcBaseArea runs once with every copied input in place.
		' Then the caller's saved LoadFlag is restored.
		LoadFlag = False
		CalcBaseArea()
		
		LoadFlag = LoadFlagState
		
		CopyJctTypeDataFromGrid = AlreadyWroteSubHeadingToErrorRptFlag
		
	End Function
	
	''' <summary>
	''' Shifts each name after ConstraintIndex down one slot, blanks the last one, drops the count
	''' by one and shrinks the array with ReDim Preserve. Only the index drives the removal, not
	''' ConstraintName. Example: A,B,C with index 2 become A,C with count 2. It returns True.
	''' </summary>
	Public Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean
		
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		
		If ConstraintIndex < mvarNumConstraints Then
			For i = ConstraintIndex To mvarNumConstraints - 1
				mvarConstraintName(i) = mvarConstraintName(i + 1)
			Next i
		End If
		mvarConstraintName(i) = ""
		mvarNumConstraints = mvarNumConstraints - 1
		ReDim Preserve mvarConstraintName(mvarNumConstraints)
		RemoveConstraint = True
		
	End Function
	
	
	''' <summary>
	''' Returns the stored multiplier only while automated sizing is used anywhere and only if it is
	''' above zero. Otherwise it returns 1, so callers can always multiply by the result.
	''' </summary>
	Public Property FLMultiplier() As Single
		
		Get
			
			'Returns the FL multiplier value for automated minor loss sizing
			If IsAutomatedSizingUsedAny Then
				If mvarFLMultiplierValue > 0 Then
					FLMultiplier = mvarFLMultiplierValue
				Else
					FLMultiplier = 1
				End If
			Else
				FLMultiplier = 1
			End If
			
		End Get
		Set(ByVal Value As Single)
		End Set
	End Property
	
	Public Property RestrictedArea() As Single
		Get
			
			RestrictedArea = mvarRestrictedArea
			
		End Get
		Set(ByVal Value As Single)
			' RestrictedAreaSqFt is refreshed only when the units are recognised. Unknown units
			' leave the previous square-foot value.
			mvarRestrictedArea = Value
			If UnitsExist(mvarRestrictedAreaUnits) Then
				RestrictedAreaSqFt = mvarRestrictedArea * Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
			End If
		End Set
	End Property
	
	
	Public Property ID() As Single
		Get
			
			ID = mvarID
			
		End Get
		Set(ByVal Value As Single)
			mvarID = Value
			
		End Set
	End Property
	
	
	Public Property IDUnits() As String
		Get
			
			IDUnits = mvarIDUnits
			
		End Get
		Set(ByVal Value As String)
			mvarIDUnits = Value
			If UnitsExist(mvarIDUnits) Then
				' Converts the stored diameter to feet for the solver and updates the loss factor
				' for input values. Unknown units set IDSolver to 0 and leave the loss factor
				' alone.
				IDSolver = mvarID * UNITS.Convert_To_Feet(IDUnits)
				UpdateLossFactor(diaChangeEnum.diaInput)
			Else
				IDSolver = 0
			End If
			
		End Set
	End Property
	
	
	Public Property TransientSpecialCondition() As Integer
		Get
			
			TransientSpecialCondition = mvarTransientSpecialCondition
			
		End Get
		Set(ByVal Value As Integer)
			
			mvarTransientSpecialCondition = Value
			' The value is mirrored onto the parent junction only when one is attached (index
			' above 0).
			If ParentJctIndex > 0 Then
				JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
			End If
			
		End Set
	End Property
	
	Public Property RestrictedAreaUnits() As String
		Get
			
			RestrictedAreaUnits = mvarRestrictedAreaUnits
			
		End Get
		Set(ByVal Value As String)
			mvarRestrictedAreaUnits = Value
			' Same rule as the RestrictedArea setter: the square-foot area is recomputed only for
			' known units.
			If UnitsExist(mvarRestrictedAreaUnits) Then
				RestrictedAreaSqFt = mvarRestrictedArea * Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
			End If
		End Set
	End Property
	
	
	Public ReadOnly Property NumConstraints() As Integer
		Get
			
			NumConstraints = mvarNumConstraints
			
		End Get
	End Property
	
	
	''' <summary>
	''' Because this is the default property, the object can be indexed directly. Indexes outside 1
	''' to NumConstraints, including 0, return an empty string.
	''' </summary>
	Default Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
		Get
			
			If EXE_Mode Then On Error Resume Next
			
			If Index <= 0 Or Index > mvarNumConstraints Then
				ConstraintName = ""
			Else
				ConstraintName = mvarConstraintName(Index)
			End If
			
		End Get
	End Property

	''' <summary>
	''' The name the relief valve window uses for ConstraintName.
	''' </summary>
	Public ReadOnly Property ConstraintArray(ByVal Index As Integer) As String
		Get
			ConstraintArray = ConstraintName(Index)
		End Get
	End Property
	
	
	Public Property BaseAreaSqFt() As Single
		Get
			
			BaseAreaSqFt = mvarBaseAreaSqFt
			
		End Get
		Set(ByVal Value As Single)
			' The loss factor is updated only when the area actually changes, so setting the same
			' value again costs nothing.
			If mvarBaseAreaSqFt <> Value Then
				mvarBaseAreaSqFt = Value
				UpdateLossFactor(diaChangeEnum.diaInput)
			End If
			
		End Set
	End Property
	
	Public ReadOnly Property LossMultiplierValue() As Single
		Get
			
			'Returns the loss multiplier value for automated minor loss sizing
			If IsAutomatedSizingUsedAny Then
				' Same rule as FLMultiplier: a positive stored value only while automated sizing
				' is used, otherwise 1.
				If mvarLossMultiplierValue > 0 Then
					LossMultiplierValue = mvarLossMultiplierValue
				Else
					LossMultiplierValue = 1
				End If
			Else
				LossMultiplierValue = 1
			End If
		End Get
	End Property
	
	Public ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
		Get
			
			' Input and InputReduced return the user value, and Solver and SolverReduced return
			' the solver value. Any other type leaves the default 0.
			Select Case diaChangeType
				Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
					LossValue = mvarUserLossValue
				Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
					LossValue = mvarSolverLossValue
			End Select
			
		End Get
	End Property
	
	Public Property LossValueUser() As Single
		Get
			
			LossValueUser = mvarUserLossValue
			
		End Get
		Set(ByVal Value As Single)
			' Setting the user value also resets the solver value to match it.
			mvarUserLossValue = Value
			mvarSolverLossValue = mvarUserLossValue
			
		End Set
	End Property
	
	Public Property LossMultipliers() As CRawDataSet
		Get
			
			LossMultipliers = mvarLossMultipliers
			
		End Get
		Set(ByVal Value As CRawDataSet)
			mvarLossMultipliers = Value
			' A new multiplier set always refreshes its diameter unit factor.
			SetLossMultDiamUnitFactor
			
		End Set
	End Property
	
	Public Property BaseAreaType() As Integer
		Get
			
			BaseAreaType = mvarBaseAreaType
			
		End Get
		Set(ByVal Value As Integer)
			' The base area is recalculated each time its type, value or units change.
			mvarBaseAreaType = Value
			CalcBaseArea
		End Set
	End Property
	
	
	Public Property BaseAreaValue() As Single
		Get
			
			BaseAreaValue = mvarBaseAreaValue
			
		End Get
		Set(ByVal Value As Single)
			mvarBaseAreaValue = Value
			CalcBaseArea
			
		End Set
	End Property
	
	Public Property BaseAreaUnits() As String
		Get
			
			BaseAreaUnits = mvarBaseAreaUnits
			
		End Get
		Set(ByVal Value As String)
			mvarBaseAreaUnits = Value
			CalcBaseArea
			
		End Set
	End Property
	
	Public Property RepeatTransient(ByVal Index As Integer) As Boolean
		Get
			
			' The index goes straight to the backing array.
			RepeatTransient = mvarRepeatTransient(Index)
			
		End Get
		Set(ByVal Value As Boolean)
			mvarRepeatTransient(Index) = Value
		End Set
	End Property
	
	
	Public ReadOnly Property NumMDParams() As Integer
		Get
			
			NumMDParams = mvarNumMDParameters
			
		End Get
	End Property
	
	Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
		Get
			
			If EXE_Mode Then On Error Resume Next
			
			' Valid indexes are 1 to NumMDParams. Any other index returns 0.
			If Index > 0 And Index <= mvarNumMDParameters Then
				MDParam = mvarMDParameters(Index)
			End If
			
		End Get
	End Property
	
	Public Property CurveFitConstant(ByVal Index As Integer) As Single
		Get
			If EXE_Mode Then On Error Resume Next
			' Valid indexes are 0 to NumCurveFitConsts-1. Reads outside that range return 0 and
			' writes are ignored.
			If Index >= 0 And Index < NumCurveFitConsts Then
				CurveFitConstant = mvarCurveFitConstant(Index)
			End If
		End Get
		Set(ByVal Value As Single)
			If EXE_Mode Then On Error Resume Next
			If Index >= 0 And Index < NumCurveFitConsts Then
				mvarCurveFitConstant(Index) = Value
			End If
		End Set
	End Property
	
	
	''' <summary>
	''' Same search as FindConstraint, but it returns the 1-based slot, or 0 when the name is
	''' absent.
	''' </summary>
	Public ReadOnly Property GetConstraintIndexForJunction(ByVal ConstraintName As String) As Integer
		Get
			If EXE_Mode Then On Error Resume Next
			
			Dim i As Integer
			
			GetConstraintIndexForJunction = 0
			
			For i = 1 To mvarNumConstraints
				If mvarConstraintName(i) = ConstraintName Then
					GetConstraintIndexForJunction = i
					Exit For
				End If
			Next 
		End Get
	End Property
	
	Public Property OptimizeFlag() As Integer
		Get
			
			OptimizeFlag = mvarOptimizeFlag
			
		End Get
		Set(ByVal Value As Integer)
			
			If EXE_Mode Then On Error Resume Next
			
			mvarOptimizeFlag = Value
			
		End Set
	End Property
	
	''' <summary>
	''' The copy code uses index 0 for opening data and index 1 for closing data.
	''' </summary>
	Public Property TransientData(ByVal Index As Integer) As CRawDataSet
		Get
			
			TransientData = mvarTransientData(Index)
			
		End Get
		Set(ByVal Value As CRawDataSet)
			mvarTransientData(Index) = Value
		End Set
	End Property
	
	
	Public ReadOnly Property CdAMultiplier() As Single
		
		Get
			
			'Returns the CdA multiplier value for automated minor loss sizing
			If IsAutomatedSizingUsedAny And mvarCdAMultiplierValue > 0 Then
				CdAMultiplier = mvarCdAMultiplierValue
			Else
				CdAMultiplier = 1
			End If
			
		End Get
	End Property
	
	Public Property IDMultiplier() As Single
		Get
			
			'Returns the ID multiplier value for automated minor loss sizing
			If IsAutomatedSizingUsedAny And mvarIDMultiplierValue > 0 Then
				IDMultiplier = mvarIDMultiplierValue
			Else
				IDMultiplier = 1
			End If
			
		End Get
		
		Set(ByVal Value As Single)
		End Set
	End Property
	
	''' <summary>
	''' Any nonzero value sets LoadFlag True, and zero sets it False.
	''' </summary>
	Public Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)
		
		'Set LoadFlag Value
		LoadFlag = CBool(LoadFlagValue)
		
	End Sub
	
	
End Class
