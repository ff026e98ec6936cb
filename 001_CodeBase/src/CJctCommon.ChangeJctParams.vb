' Edits and copies the settings of a junction object. ChangeJctParams maps a parameter ID to a
' field and applies the requested change through the CommonNumbers and CommonStrings helpers. It
' then checks the result, and hands special-condition changes and any ID it does not handle to the
' object in mvarInternalType. CopyCostDataFrom rebuilds cost databases, multipliers, maximum cost
' groups and service settings from another junction. dbgPrintPipeInfo checks each connected pipe's
' stored tag and index against the PipeObj table.
Option Strict Off
Option Explicit On
Imports System.Math
Partial Friend Class CJctCommon
	
	'Used for easier identification later for specific jctobjects.
	''' <summary>
	''' Changes one setting per call. Each edit is worked on a temporary copy and written back only
	''' when ReturnCode is still chngerrNone, so a rejected change leaves the junction as it was.
	''' </summary>
	Public Function ChangeJctParams(ByRef PrameterID As COMPDATA.ChangeParamsEnum, ByRef ChangeCode As COMPDATA.ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As COMPDATA.ChangeObjErrorEnum
		Dim ReturnCode As COMPDATA.ChangeObjErrorEnum
		Dim TempSingleParam As Single
		Dim TempIntParam As Integer
		Dim TempStringParam As String
		' In EXE_Mode a runtime error skips the failing statement and execution continues, so
		' ReturnCode keeps whatever value it had at that point.
		If GlobalMod.EXE_Mode Then On Error Resume Next
		ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrNone
		
		' Parameter IDs map to fields as coded: prmPipeDesignFctAddLoss edits Elevation,
		' prmPipeDesignFctHT edits ElevationOut and prmPipeInitialGuessFlowrate edits
		' InitialPressure.
		Select Case PrameterID
			Case COMPDATA.ChangeParamsEnum.prmPipeDesignFctAddLoss
				TempSingleParam = mvarElevation
				CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, TempSingleParam, ReturnCode)
				If ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
					Elevation = TempSingleParam
				End If
			Case COMPDATA.ChangeParamsEnum.prmPipeDesignFctHT
				' ElevationOut can only change while a second elevation is in use; otherwise the
				' request returns chngerrParamConflict and nothing changes.
				If SecondElevationUsed Then
					TempSingleParam = mvarElevationOut
					CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, TempSingleParam, ReturnCode)
					If ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
						ElevationOut = TempSingleParam
					End If
				Else 
					ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
				End If
			Case COMPDATA.ChangeParamsEnum.prmPipeDesignFct
				TempSingleParam = DesignFactor
				CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, TempSingleParam, ReturnCode)
				If ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
					' Only strictly positive results are kept, so a change giving 0 or -2.5
					' returns chngerrParamValueInvalid and DesignFactor stays as it was.
					If TempSingleParam > 0 Then
						DesignFactor = TempSingleParam
					Else 
						ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
					End If
				End If
			Case COMPDATA.ChangeParamsEnum.prmPipeSpecialCond
				TempIntParam = mvarSpecialCondition
				' Refused when the current condition is -1 or the junction type is 11. The changed
				' value must also pass ChangeJctSpecificParams on the specific object before it is
				' stored in SpecialCondition.
				If Not (TempIntParam = - 1) And Not (JctType = 11) Then
					'Changes here need to be reflected in the specific objects
					'ChangeJctSpecificParams procedure !
					CommonNumbers.ChangeIntegerValue(ChangeCode, NewIntParam, TempIntParam, ReturnCode)
					If ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
						ReturnCode = mvarInternalType.ChangeJctSpecificParams(PrameterID, ChangeCode, NewSingleParam, TempIntParam, NewStringParam)
						If ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
							SpecialCondition = TempIntParam
						End If
					End If
				Else 
					ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
				End If
				
			Case COMPDATA.ChangeParamsEnum.prmPipeName
				
				TempStringParam = mvarName
				CommonNumbers.ChangeStringValue(ChangeCode, NewStringParam, TempStringParam, ReturnCode)
				If ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
					Name = TempStringParam
					' When IsTextShownOnWksp(2) is false, ShowNameNum is updated through PutBit
					' before UpdateJctLabel(True) redraws the label with the new name.
					If Not IsTextShownOnWksp(2) Then
						CommonNumbers.PutBit(1, 2, ShowNameNum)
					End If
					UpdateJctLabel(True)
				Else 
					
					' Any failure from ChangeStringValue is reported as chngerrParamValueInvalid,
					' replacing the helper's own code.
					ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
				End If
				
			Case COMPDATA.ChangeParamsEnum.prmPipeInitialGuessFlowrate
				TempSingleParam = InitialPressure
				CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, TempSingleParam, ReturnCode)
				If ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
					' The extra parentheses pass the units as an evaluated value, so UnitsExist
					' cannot write back into the property through a ByRef parameter. The new
					' pressure is kept only if its units are known.
					If CommonStrings.UnitsExist((InitialPressureUnits)) Then
						InitialPressure = TempSingleParam
					Else 
						ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
					End If
				End If
			Case COMPDATA.ChangeParamsEnum.prmJctInitialGuessTemperature
				TempSingleParam = InitialTemperature
				CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, TempSingleParam, ReturnCode)
				If ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
					' As with pressure, the temperature is kept only when its units are
					' recognised.
					If CommonStrings.UnitsExist((InitialTemperatureUnits)) Then
						InitialTemperature = TempSingleParam
					Else 
						ReturnCode = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
					End If
				End If
			Case Else 
				' Every other ID goes straight to the specific object, and only this path trims
				' the string argument.
				ReturnCode = mvarInternalType.ChangeJctSpecificParams(PrameterID, ChangeCode, NewSingleParam, NewIntParam, NewStringParam.Trim)
		End Select
		
		ChangeJctParams = ReturnCode
	End Function
	''' <summary>
	''' Makes this junction's cost setup match OtherJct. Regular cost databases are always replaced,
	''' and energy cost databases are replaced as well only for junction type 17.
	''' </summary>
	Private Sub CopyCostDataFrom(ByRef OtherJct As CJctCommon)
		Dim i As Integer
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		'First set up the cost databases.
		ClearAllCostDBs(False)
		For i = 1 To OtherJct.NumCostDBsUsed
			AddCostDB(OtherJct.CostDBDesc(i), False)
		Next i
		If JctType = 17 Then 
			ClearAllCostDBs(True)
			For i = 1 To OtherJct.NumEnergyCostDBsUsed
				AddCostDB(OtherJct.EnergyCostDBDesc(i), True)
			Next 
		End If
		
		'Set the cost multipliers for each of their types.
		mvarCostMultUnits = OtherJct.CostMultUnits
		' Loops over this junction's own multiplier types, so values are copied from OtherJct only
		' for types already listed here; with mvarNumCostMults at 0 nothing is copied.
		For i = 1 To mvarNumCostMults
			SetCostMult(mvarCostMultType(i), OtherJct.GetCostMult(mvarCostMultType(i)))
		Next 
		'  Set the default cost group numbers so that the codes get
		'  stored in the new junction.
		mvarNumMaxCostGps = 0
		SetMaxCostGroup(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial, OtherJct.GetMaxCostGroup(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial))
		SetMaxCostGroup(GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation, OtherJct.GetMaxCostGroup(GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation))
		SetMaxCostGroup(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance, OtherJct.GetMaxCostGroup(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance))
		
		ServiceUnits = OtherJct.ServiceUnits
		ServiceStart = OtherJct.ServiceStart
		ServiceEnd = OtherJct.ServiceEnd
		
	End Sub
	
	''' <summary>
	''' For each connected pipe, finds its PipeObj entry from the stored tag and compares that entry
	''' with what the junction recorded; nothing is written out.
	''' </summary>
	Public Sub dbgPrintPipeInfo(Optional ByRef IncludePipeObjRef As Boolean = True)
		Dim PipeIndex As Integer
		Dim PipeObjRefEqual As Boolean
		Dim NumberIsDifferent As Boolean
		For PipeIndex = 1 To mvarNumberOfPipes
			If mvarInternalType.JctHasPipeValues Then 
			End If
			If IncludePipeObjRef Then
				Dim TempPipeObjIndex As Integer = WORKMOD.PipeIndexFromTag(mvarPipeNumber(PipeIndex))
				With PipeObj(TempPipeObjIndex)
					PipeObjRefEqual = False
					NumberIsDifferent = False
					' Tags may be negative, so their absolute value is compared with the pipe's
					' Number: a tag of -7 matches a Number of 7.
					If .Number <> Abs(mvarPipeNumber(PipeIndex)) Then
						NumberIsDifferent = True
					End If
					' PipeObjRefEqual becomes True when the looked-up index differs from the
					' stored mvarPipeIndex entry.
					If TempPipeObjIndex <> mvarPipeIndex(PipeIndex) Then
						PipeObjRefEqual = True
					End If
				End With
			End If
		Next PipeIndex
	End Sub
End Class
