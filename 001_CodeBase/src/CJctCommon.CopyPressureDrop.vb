' Copies pressure-drop settings from one junction into this one, and updates cost multipliers by
' type. The copy runs in two phases: it reads the source's loss data into locals according to the
' source's type code, then writes the locals into this junction's sub-object according to this
' junction's own type code. A staged loss type of -1 means the source offered nothing, and the
' target is then left unchanged. Curve fit type 1 carries its constants across, while type 2
' instead registers a raw data reference for this junction's RawDataFileName in the current
' scenario. Cost multipliers sit in parallel arrays indexed from 1, and SetCostMult only
' overwrites an entry that already has the requested type.
Partial Friend Class CJctCommon


	'copy the pressure drop data from another junction
	Public Sub CopyPressureDropData(ByRef OtherJct As CJctCommon)

		' These locals stage the source's values, so the source and target can be different
		' junction kinds; reading and writing are keyed on separate type codes.
		Dim iBaseAreaType As Integer
		Dim sBaseAreaUnits As String
		Dim sngBaseAreaValue As Single
		Dim CurveFitConsts() As Single
		Dim iCurveFitType As Integer
		Dim iFlowType As Integer
		Dim sFlowUnits As String
		Dim bCopyMults As Boolean
		Dim LossMults As CRawDataSet
		' -1 marks "nothing to copy". It stays -1 when the source type code is not one of the nine
		' handled below, or when that type's condition fails, and then the whole write phase is
		' skipped.
		Dim iLossType As Integer = -1

		' These are defaults for source paths that read no base area, such as a spray (16), so the
		' target gets area type 0 and units "None" rather than stale values.
		iBaseAreaType = 0
		sBaseAreaUnits = "None"
		' Multipliers start as Nothing. bCopyMults (False by default) keeps that Nothing from
		' being written when a path does not set them.
		LossMults = Nothing

		Dim sngLossValue As Single
		Dim sngMaxGraphX As Single
		Dim I As Integer
		Dim NumConsts As Integer
		Dim iPressureType As Integer
		Dim sPressureUnits As String
		Dim DataSetIndex As Integer

		' Inside this With block, unqualified names such as JctType and RawDataFileName still
		' refer to this (target) junction, and only dotted names read OtherJct.
		With OtherJct
			Select Case .JctType
				Case 10
					With .JCheckValve
						' A check-valve source is copied when its loss type is positive, or when
						' the target is a valve (8), even with loss type 0.
						If .LossType > 0 Or JctType = 8 Then
							iBaseAreaType = .BaseAreaType
							sngBaseAreaValue = .BaseAreaValue
							sBaseAreaUnits = .BaseAreaUnits
							iLossType = .LossType
							iPressureType = .PressureType
							sPressureUnits = .PressureUnits
							iFlowType = .FlowType
							sFlowUnits = .FlowUnits
							sngMaxGraphX = .MaxGraphX
							iCurveFitType = .CurveFitType
							' The constants go into a local array sized 0 to NumConsts, which is
							' NumConsts + 1 values; for example, NumCurveFitConsts 3 copies
							' indices 0, 1, 2 and 3. Curve fit type 2 copies nothing here, and its
							' raw data link is made in the write phase.
							If .CurveFitType = 1 Then
								NumConsts = .NumCurveFitConsts
								ReDim CurveFitConsts(NumConsts)
								For I = 0 To NumConsts
									CurveFitConsts(I) = .CurveFitConstant(I)
								Next
							ElseIf .CurveFitType = 2 Then
							End If
							' LossValueUser and the multipliers travel with the curve data, and
							' bCopyMults tells the write phase to replace the target's
							' multipliers.
							sngLossValue = .LossValueUser
							bCopyMults = True
							LossMults = .LossMultipliers
						End If
					End With
				Case 20
					' A general component (20) source is copied unconditionally, even with loss
					' type 0, so any handled target kind will be overwritten.
					With .JGenComp
						iBaseAreaType = .BaseAreaType
						sngBaseAreaValue = .BaseAreaValue
						sBaseAreaUnits = .BaseAreaUnits
						iLossType = .LossType
						iPressureType = .PressureType
						sPressureUnits = .PressureUnits
						iFlowType = .FlowType
						sFlowUnits = .FlowUnits
						sngMaxGraphX = .MaxGraphX
						iCurveFitType = .CurveFitType
						If .CurveFitType = 1 Then
							NumConsts = .NumCurveFitConsts
							ReDim CurveFitConsts(NumConsts)
							For I = 0 To NumConsts
								CurveFitConsts(I) = .CurveFitConstant(I)
							Next
						ElseIf .CurveFitType = 2 Then
						End If
						sngLossValue = .LossValueUser
						bCopyMults = True
						LossMults = .LossMultipliers
					End With
				Case 15
					' Heat exchangers (15), like general components, are copied with no loss type
					' check.
					With .JHeatExch
						iBaseAreaType = .BaseAreaType
						sngBaseAreaValue = .BaseAreaValue
						sBaseAreaUnits = .BaseAreaUnits
						iLossType = .LossType
						iPressureType = .PressureType
						sPressureUnits = .PressureUnits
						iFlowType = .FlowType
						sFlowUnits = .FlowUnits
						sngMaxGraphX = .MaxGraphX
						iCurveFitType = .CurveFitType
						If .CurveFitType = 1 Then
							NumConsts = .NumCurveFitConsts
							ReDim CurveFitConsts(NumConsts)
							For I = 0 To NumConsts
								CurveFitConsts(I) = .CurveFitConstant(I)
							Next
						ElseIf .CurveFitType = 2 Then
						End If
						sngLossValue = .LossValueUser
						bCopyMults = True
						LossMults = .LossMultipliers
					End With
				Case 12
					With .JOrifice
						' An orifice source qualifies when its OrificeType is 2 or its loss type
						' is positive.
						If .OrificeType = 2 Or .LossType > 0 Then
							iBaseAreaType = .BaseAreaType
							sngBaseAreaValue = .BaseAreaValue
							sBaseAreaUnits = .BaseAreaUnits
							iLossType = .LossType
							iPressureType = .PressureType
							sPressureUnits = .PressureUnits
							iFlowType = .FlowType
							sFlowUnits = .FlowUnits
							sngMaxGraphX = .MaxGraphX
							iCurveFitType = .CurveFitType
							If .CurveFitType = 1 Then
								NumConsts = .NumCurveFitConsts
								ReDim CurveFitConsts(NumConsts)
								For I = 0 To NumConsts
									CurveFitConsts(I) = .CurveFitConstant(I)
								Next
							ElseIf .CurveFitType = 2 Then
							End If
							sngLossValue = .LossValueUser
							bCopyMults = True
							LossMults = .LossMultipliers
						End If
					End With
				Case 21
					With .JReliefValve
						' Relief valve loss types 5 and 8 are not copied as curves. The target
						' gets loss type 0, pressure and flow units "None", curve fit type 0, and
						' pressure type, flow type and MaxGraphX of 0, because none of them are
						' read on this path.
						If .LossType = 5 Or .LossType = 8 Then
							iBaseAreaType = .BaseAreaType
							sngBaseAreaValue = .BaseAreaValue
							sBaseAreaUnits = .BaseAreaUnits
							iLossType = 0
							' The raw data file named by this (target) junction supplies the loss
							' value: the Y value at row NumDataPoints, column 1 of that data set.
							' A negative result, for example -3.2, is stored as -1, and -1 is also
							' used when no file name is set.
							If Not CommonStrings.EmptyString(RawDataFileName) Then
								DataSetIndex = COMPDATA.RawDataManager.GetDataSetIndex(RawDataFileName)
								With COMPDATA.RawDataManager(DataSetIndex)
									sngLossValue = .YValue(.NumDataPoints, 1)
								End With
								If sngLossValue < 0 Then
									sngLossValue = -1
								End If
							Else
								sngLossValue = -1
							End If
							sPressureUnits = "None"
							sFlowUnits = "None"
							bCopyMults = True
							LossMults = .LossMultipliers
						' Other relief valve loss types copy like a valve: they need a positive
						' loss type or a valve (8) target.
						ElseIf .LossType > 0 Or JctType = 8 Then
							iBaseAreaType = .BaseAreaType
							sngBaseAreaValue = .BaseAreaValue
							sBaseAreaUnits = .BaseAreaUnits
							iLossType = .LossType
							iPressureType = .PressureType
							sPressureUnits = .PressureUnits
							iFlowType = .FlowType
							sFlowUnits = .FlowUnits
							sngMaxGraphX = .MaxGraphX
							iCurveFitType = .CurveFitType
							If .CurveFitType = 1 Then
								NumConsts = .NumCurveFitConsts
								ReDim CurveFitConsts(NumConsts)
								For I = 0 To NumConsts
									CurveFitConsts(I) = .CurveFitConstant(I)
								Next
							ElseIf .CurveFitType = 2 Then
							End If
							sngLossValue = .LossValueUser
							bCopyMults = True
							LossMults = .LossMultipliers
						End If
					End With
				Case 14
					With .JScreen
						' A screen source qualifies when its ScreenType is 4 or its loss type is
						' positive.
						If .ScreenType = 4 Or .LossType > 0 Then
							iBaseAreaType = .BaseAreaType
							sngBaseAreaValue = .BaseAreaValue
							sBaseAreaUnits = .BaseAreaUnits
							iLossType = .LossType
							iPressureType = .PressureType
							sPressureUnits = .PressureUnits
							iFlowType = .FlowType
							sFlowUnits = .FlowUnits
							sngMaxGraphX = .MaxGraphX
							iCurveFitType = .CurveFitType
							If .CurveFitType = 1 Then
								NumConsts = .NumCurveFitConsts
								ReDim CurveFitConsts(NumConsts)
								For I = 0 To NumConsts
									CurveFitConsts(I) = .CurveFitConstant(I)
								Next
							ElseIf .CurveFitType = 2 Then
							End If
							sngLossValue = .LossValueUser
							bCopyMults = True
							LossMults = .LossMultipliers
						End If
					End With
				Case 16
					With .JSpray
						' Only spray loss type 3 is copied. No base area is read, so the defaults
						' set above apply; the loss value is fixed at 0 and multipliers are not
						' copied.
						If .LossType = 3 Then
							iLossType = .LossType
							iPressureType = .PressureType
							sPressureUnits = .PressureUnits
							iFlowType = .FlowType
							sFlowUnits = .FlowUnits
							sngMaxGraphX = .MaxGraphX
							iCurveFitType = .CurveFitType
							If .CurveFitType = 1 Then
								NumConsts = .NumCurveFitConsts
								ReDim CurveFitConsts(NumConsts)
								For I = 0 To NumConsts
									CurveFitConsts(I) = .CurveFitConstant(I)
								Next
							ElseIf .CurveFitType = 2 Then
							End If
							sngLossValue = 0
							bCopyMults = False
						End If
					End With
				Case 8
					With .JValve
						' A valve source with loss type 0 is still copied when the target is a
						' relief valve (21) or a check valve (10).
						If .LossType > 0 Or JctType = 21 Or JctType = 10 Then
							iBaseAreaType = .BaseAreaType
							sngBaseAreaValue = .BaseAreaValue
							sBaseAreaUnits = .BaseAreaUnits
							iLossType = .LossType
							iPressureType = .PressureType
							sPressureUnits = .PressureUnits
							iFlowType = .FlowType
							sFlowUnits = .FlowUnits
							sngMaxGraphX = .MaxGraphX
							iCurveFitType = .CurveFitType
							If .CurveFitType = 1 Then
								NumConsts = .NumCurveFitConsts
								ReDim CurveFitConsts(NumConsts)
								For I = 0 To NumConsts
									CurveFitConsts(I) = .CurveFitConstant(I)
								Next
							ElseIf .CurveFitType = 2 Then
							End If
							sngLossValue = .LossValueUser
							bCopyMults = True
							LossMults = .LossMultipliers
						End If
					End With
				Case 13
					With .JVenturi
						' A venturi source needs a positive loss type, with no type-specific
						' alternative.
						If .LossType > 0 Then
							iBaseAreaType = .BaseAreaType
							sngBaseAreaValue = .BaseAreaValue
							sBaseAreaUnits = .BaseAreaUnits
							iLossType = .LossType
							iPressureType = .PressureType
							sPressureUnits = .PressureUnits
							iFlowType = .FlowType
							sFlowUnits = .FlowUnits
							sngMaxGraphX = .MaxGraphX
							iCurveFitType = .CurveFitType
							If .CurveFitType = 1 Then
								NumConsts = .NumCurveFitConsts
								ReDim CurveFitConsts(NumConsts)
								For I = 0 To NumConsts
									CurveFitConsts(I) = .CurveFitConstant(I)
								Next
							ElseIf .CurveFitType = 2 Then
							End If
							sngLossValue = .LossValueUser
							bCopyMults = True
							LossMults = .LossMultipliers
						End If
					End With
			End Select
		End With

		' The write phase runs only when the read phase chose something. It is keyed on this
		' junction's type, so a target kind not listed below receives nothing.
		If iLossType < 0 Then
		Else
			Select Case JctType
				Case 10
					With JCheckValve
						.BaseAreaType = iBaseAreaType
						.BaseAreaValue = sngBaseAreaValue
						.BaseAreaUnits = sBaseAreaUnits
						.LossType = iLossType
						.PressureType = iPressureType
						.PressureUnits = sPressureUnits
						.FlowType = iFlowType
						.FlowUnits = sFlowUnits
						.MaxGraphX = sngMaxGraphX
						.CurveFitType = iCurveFitType
						If .CurveFitType = 1 Then
							.NumCurveFitConsts = NumConsts
							For I = 0 To .NumCurveFitConsts
								.CurveFitConstant(I) = CurveFitConsts(I)
							Next
						ElseIf .CurveFitType = 2 AndAlso Not CommonStrings.EmptyString(RawDataFileName) Then
							I = COMPDATA.RawDataManager.AddRawDataReference(RawDataFileName, Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
						End If
						.LossValueUser = sngLossValue
						' Multipliers are assigned only when the source path set bCopyMults;
						' otherwise the target keeps the multipliers it already had.
						If bCopyMults Then
							.LossMultipliers = LossMults
						End If
					End With
				Case 20
					With JGenComp
						.BaseAreaType = iBaseAreaType
						.BaseAreaValue = sngBaseAreaValue
						.BaseAreaUnits = sBaseAreaUnits
						.LossType = iLossType
						.PressureType = iPressureType
						.PressureUnits = sPressureUnits
						.FlowType = iFlowType
						.FlowUnits = sFlowUnits
						.MaxGraphX = sngMaxGraphX
						.CurveFitType = iCurveFitType
						If .CurveFitType = 1 Then
							.NumCurveFitConsts = NumConsts
							For I = 0 To .NumCurveFitConsts
								.CurveFitConstant(I) = CurveFitConsts(I)
							Next
						ElseIf .CurveFitType = 2 AndAlso Not CommonStrings.EmptyString(RawDataFileName) Then
							I = COMPDATA.RawDataManager.AddRawDataReference(RawDataFileName, Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
						End If
						.LossValueUser = sngLossValue
						If bCopyMults Then
							.LossMultipliers = LossMults
						End If
					End With
				Case 15
					With JHeatExch
						.BaseAreaType = iBaseAreaType
						.BaseAreaValue = sngBaseAreaValue
						.BaseAreaUnits = sBaseAreaUnits
						.LossType = iLossType
						.PressureType = iPressureType
						.PressureUnits = sPressureUnits
						.FlowType = iFlowType
						.FlowUnits = sFlowUnits
						.MaxGraphX = sngMaxGraphX
						.CurveFitType = iCurveFitType
						If .CurveFitType = 1 Then
							.NumCurveFitConsts = NumConsts
							For I = 0 To .NumCurveFitConsts
								.CurveFitConstant(I) = CurveFitConsts(I)
							Next
						ElseIf .CurveFitType = 2 AndAlso Not CommonStrings.EmptyString(RawDataFileName) Then
							I = COMPDATA.RawDataManager.AddRawDataReference(RawDataFileName, Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
						End If
						.LossValueUser = sngLossValue
						If bCopyMults Then
							.LossMultipliers = LossMults
						End If
					End With
				Case 12
					With JOrifice
						.BaseAreaType = iBaseAreaType
						.BaseAreaValue = sngBaseAreaValue
						.BaseAreaUnits = sBaseAreaUnits
						' An orifice target is always set to OrificeType 2. That is the same type
						' that lets an orifice qualify as a source in the read phase, even with
						' loss type 0.
						.OrificeType = 2
						.LossType = iLossType
						.PressureType = iPressureType
						.PressureUnits = sPressureUnits
						.FlowType = iFlowType
						.FlowUnits = sFlowUnits
						.MaxGraphX = sngMaxGraphX
						.CurveFitType = iCurveFitType
						If .CurveFitType = 1 Then
							.NumCurveFitConsts = NumConsts
							For I = 0 To .NumCurveFitConsts
								.CurveFitConstant(I) = CurveFitConsts(I)
							Next
						ElseIf .CurveFitType = 2 AndAlso Not CommonStrings.EmptyString(RawDataFileName) Then
							I = COMPDATA.RawDataManager.AddRawDataReference(RawDataFileName, Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
						End If
						.LossValueUser = sngLossValue
						If bCopyMults Then
							.LossMultipliers = LossMults
						End If
					End With
				Case 21
					' After the special path for loss types 5 and 8, a relief valve target gets
					' loss type 0 and curve fit type 0. No constants or raw data reference are
					' written, and its loss value is the raw data value or -1.
					With JReliefValve
						.BaseAreaType = iBaseAreaType
						.BaseAreaValue = sngBaseAreaValue
						.BaseAreaUnits = sBaseAreaUnits
						.LossType = iLossType
						.PressureType = iPressureType
						.PressureUnits = sPressureUnits
						.FlowType = iFlowType
						.FlowUnits = sFlowUnits
						.MaxGraphX = sngMaxGraphX
						.CurveFitType = iCurveFitType
						If .CurveFitType = 1 Then
							.NumCurveFitConsts = NumConsts
							For I = 0 To .NumCurveFitConsts
								.CurveFitConstant(I) = CurveFitConsts(I)
							Next
						ElseIf .CurveFitType = 2 AndAlso Not CommonStrings.EmptyString(RawDataFileName) Then
							I = COMPDATA.RawDataManager.AddRawDataReference(RawDataFileName, Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
						End If
						.LossValueUser = sngLossValue
						If bCopyMults Then
							.LossMultipliers = LossMults
						End If
					End With
				Case 14
					With JScreen
						.BaseAreaType = iBaseAreaType
						.BaseAreaValue = sngBaseAreaValue
						.BaseAreaUnits = sBaseAreaUnits
						' A screen target is always set to ScreenType 4, the type that also lets a
						' screen qualify as a source regardless of its loss type.
						.ScreenType = 4
						.LossType = iLossType
						.PressureType = iPressureType
						.PressureUnits = sPressureUnits
						.FlowType = iFlowType
						.FlowUnits = sFlowUnits
						.MaxGraphX = sngMaxGraphX
						.CurveFitType = iCurveFitType
						If .CurveFitType = 1 Then
							.NumCurveFitConsts = NumConsts
							For I = 0 To .NumCurveFitConsts
								.CurveFitConstant(I) = CurveFitConsts(I)
							Next
						ElseIf .CurveFitType = 2 AndAlso Not CommonStrings.EmptyString(RawDataFileName) Then
							I = COMPDATA.RawDataManager.AddRawDataReference(RawDataFileName, Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
						End If
						.LossValueUser = sngLossValue
						If bCopyMults Then
							.LossMultipliers = LossMults
						End If
					End With
				Case 16
					With JSpray
						' A spray target takes the data only when the copied loss type is 3. Base
						' area, loss value and multipliers are never written to a spray, so a
						' valve source with loss type 2, for example, changes nothing on a spray
						' target.
						If iLossType = 3 Then
							.LossType = iLossType
							.PressureType = iPressureType
							.PressureUnits = sPressureUnits
							.FlowType = iFlowType
							.FlowUnits = sFlowUnits
							.MaxGraphX = sngMaxGraphX
							.CurveFitType = iCurveFitType
							If .CurveFitType = 1 Then
								.NumCurveFitConsts = NumConsts
								For I = 0 To .NumCurveFitConsts
									.CurveFitConstant(I) = CurveFitConsts(I)
								Next
							ElseIf .CurveFitType = 2 AndAlso Not CommonStrings.EmptyString(RawDataFileName) Then
								I = COMPDATA.RawDataManager.AddRawDataReference(RawDataFileName, Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
							End If
						End If
					End With
				Case 8
					With JValve
						.BaseAreaType = iBaseAreaType
						.BaseAreaValue = sngBaseAreaValue
						.BaseAreaUnits = sBaseAreaUnits
						.LossType = iLossType
						.PressureType = iPressureType
						.PressureUnits = sPressureUnits
						.FlowType = iFlowType
						.FlowUnits = sFlowUnits
						.MaxGraphX = sngMaxGraphX
						.CurveFitType = iCurveFitType
						If .CurveFitType = 1 Then
							.NumCurveFitConsts = NumConsts
							For I = 0 To .NumCurveFitConsts
								.CurveFitConstant(I) = CurveFitConsts(I)
							Next
						ElseIf .CurveFitType = 2 AndAlso Not CommonStrings.EmptyString(RawDataFileName) Then
							I = COMPDATA.RawDataManager.AddRawDataReference(RawDataFileName, Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
						End If
						.LossValueUser = sngLossValue
						If bCopyMults Then
							.LossMultipliers = LossMults
						End If
					End With
				Case 13
					With JVenturi
						.BaseAreaType = iBaseAreaType
						.BaseAreaValue = sngBaseAreaValue
						.BaseAreaUnits = sBaseAreaUnits
						.LossType = iLossType
						.PressureType = iPressureType
						.PressureUnits = sPressureUnits
						.FlowType = iFlowType
						.FlowUnits = sFlowUnits
						.MaxGraphX = sngMaxGraphX
						.CurveFitType = iCurveFitType
						' A venturi target has its constant count set for every curve fit type.
						' With type 0 or 2 it receives NumConsts, which stays 0 unless the source
						' had curve fit type 1.
						.NumCurveFitConsts = NumConsts
						If .CurveFitType = 1 Then
							.NumCurveFitConsts = NumConsts
							For I = 0 To .NumCurveFitConsts
								.CurveFitConstant(I) = CurveFitConsts(I)
							Next
						ElseIf .CurveFitType = 2 AndAlso Not CommonStrings.EmptyString(RawDataFileName) Then
							I = COMPDATA.RawDataManager.AddRawDataReference(RawDataFileName, Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
						End If
						.LossValueUser = sngLossValue
						If bCopyMults Then
							.LossMultipliers = LossMults
						End If
					End With
			End Select
			' Only the local reference is cleared here; the target keeps the multipliers assigned
			' above.
			LossMults = Nothing
		End If

	End Sub

	'Set the origin of the info.  This is for tracing double assignments of values
	Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)

		Return

		If GlobalMod.EXE_Mode Then
			On Error Resume Next
		End If

		Select Case SlotNumber
			Case 3
				mvarDataOrigin(2) = ScenarioName
			Case 4, 5
				mvarDataOrigin(10) = ScenarioName
			Case 13, 15
				mvarDataOrigin(5) = ScenarioName
			Case 14
				mvarDataOrigin(16) = ScenarioName
			Case 16
				mvarDataOrigin(17) = ScenarioName
			Case 21
				mvarDataOrigin(14) = ScenarioName
			Case 22, 23, 24
				mvarDataOrigin(6) = ScenarioName
			Case 25, 26
				mvarDataOrigin(7) = ScenarioName
			Case 29
				mvarDataOrigin(3) = ScenarioName
			Case 31
				mvarDataOrigin(0 + 101) = ScenarioName
			Case 44, 45
				mvarDataOrigin(8) = ScenarioName
			Case 100 To 199
				mvarBranch.SetDataOrigin(SlotNumber - 100, ScenarioName)
			Case 200 To 299
				mvarTank.SetDataOrigin(SlotNumber - 200, ScenarioName)
			Case 300 To 399
				mvarFlowKnown.SetDataOrigin(SlotNumber - 300, ScenarioName)
			Case 400 To 499
				mvarPressureKnown.SetDataOrigin(SlotNumber - 400, ScenarioName)
			Case 500 To 599
				mvarAreaChange.SetDataOrigin(SlotNumber - 500, ScenarioName)
			Case 600 To 699
				mvarElbow.SetDataOrigin(SlotNumber - 600, ScenarioName)
			Case 700 To 799
				mvarTeeWye.SetDataOrigin(SlotNumber - 700, ScenarioName)
			Case 800 To 899
				mvarValve.SetDataOrigin(SlotNumber - 800, ScenarioName)
			Case 900 To 999
				mvarControlValve.SetDataOrigin(SlotNumber - 900, ScenarioName)
			Case 1000 To 1099
				mvarCheckValve.SetDataOrigin(SlotNumber - 1000, ScenarioName)
			Case 1100 To 1199
				mvarDeadEnd.SetDataOrigin(SlotNumber - 1100, ScenarioName)
			Case 1200 To 1299
				mvarOrifice.SetDataOrigin(SlotNumber - 1200, ScenarioName)
			Case 1300 To 1399
				mvarVenturi.SetDataOrigin(SlotNumber - 1300, ScenarioName)
			Case 1400 To 1499
				mvarScreen.SetDataOrigin(SlotNumber - 1400, ScenarioName)
			Case 1500 To 1599
				mvarHeatExch.SetDataOrigin(SlotNumber - 1500, ScenarioName)
			Case 1600 To 1699
				mvarSpray.SetDataOrigin(SlotNumber - 1600, ScenarioName)
			Case 1700 To 1799
				mvarPump.SetDataOrigin(SlotNumber - 1700, ScenarioName)
			Case 1800 To 1899

			Case 1900 To 1999

			Case 2000 To 2099
				mvarGenComp.SetDataOrigin(SlotNumber - 2000, ScenarioName)
			Case 2100 To 2199
				mvarReliefValve.SetDataOrigin(SlotNumber - 2100, ScenarioName)
			Case 2600 To 2699
				mvarSeparator.SetDataOrigin(SlotNumber - 2600, ScenarioName)
			Case 2700 To 2799
				mvarThreeWayValve.SetDataOrigin(SlotNumber - 2700, ScenarioName)
		End Select

	End Sub

	'set the multiplier for the requested type
	Public Sub SetCostMult(ByRef CostMultType As GlobalMod.optobjCostTypeEnum, ByRef CostMultValue As Single)

		' The search runs over entries 1 to mvarNumCostMults and overwrites the value of the first
		' entry with the requested type. If no entry has that type, or mvarNumCostMults is 0,
		' nothing is stored and no new entry is added.
		Dim I As Integer

		For I = 1 To mvarNumCostMults
			If mvarCostMultType(I) = CostMultType Then
				mvarCostMultValue(I) = CostMultValue
				Exit Sub
			End If
		Next

	End Sub

End Class
