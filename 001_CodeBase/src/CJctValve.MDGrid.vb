' Supplies a valve junction's diameter-dependent multipliers, its base flow area and its
' constraint names, and renders its master-default parameters as tab-separated text. The four
' multiplier lookups interpolate different columns of the mvarLossMultipliers table at a diameter
' scaled by lossMultDiamUnitFactor, so SetLossMultDiamUnitFactor must run after the table's X
' units are known and before any lookup. The master-default values live in mvarMDParameters:
' TransferMDSettings loads them from the shared valve object, MakeTempJctTypeMDSettings snapshots
' them into mvarMDStore, and ResetJctTypeMDToTempSettings restores or discards that snapshot.
' GetPropertyDefinedString walks the mvarPropDefString/mvarPropDefStatus pair one matching entry
' per call. FillJctTypeMDGrid appends the cells for one parameter number to a growing clipboard
' row.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctValve

    ' The line number that asks GetPropertyDefinedString to reset the property definitions.
    Private Enum GetPropDefsFunctionCode
        ''' <summary>
        ''' Reset is tested before the general negative case, so a caller that only wants a count
        ''' must pass some other negative value, such as -1.
        ''' </summary>
        GetPropDefsNumber = -2
    End Enum


    ' The 3-K loss type whose coefficients the user gives.
    Private Enum Darby3KLossTypeEnum
        ''' <summary>
        ''' Only this type makes the three 3-K cells print the stored user values; every other type
        ''' prints the values that Darby3KLossTypeValues_Valves returns.
        ''' </summary>
        Darby3KLoss = 11
    End Enum

    ' Sizing and cost levels of OptimizeFlag (GlobalMod.optlevelEnum).
    Private Enum OptConstraintEnum
        ''' <summary>
        ''' FillJctTypeMDGrid compares mvarOptimizeFlag against these aliases, and any other level
        ''' prints "None".
        ''' </summary>
        OptConstraintSized = optlevelEnum.optlevelDiscrete
        OptConstraintCost = optlevelEnum.optlevelCostInObjective
        OptConstraintCostReportOnly = optlevelEnum.optlevelCostReportOnly
    End Enum

    ' The same master-default parameter numbers as eMDVI, under the names read here.
    Private Enum ValveMDParamNums
        ''' <summary>
        ''' Each alias equals an eMDVI member, so a caller can pass eMDVI values as ParamNum
        ''' directly. The VlvType case, which has no alias here, relies on that.
        ''' </summary>
        ValveMDExitType = eMDVI.CalcType
        ValveMDBackPressure = eMDVI.ExitPressure
        ValveMDBackTemperature = eMDVI.ExitTemperature
        ValveMDRestrictedArea = eMDVI.CdAVal
        ValveMDLossCoefficient = eMDVI.LossFactorMethod
        ValveMDValvePresentationStyle = eMDVI.KLossType
        ValveMDEquivLengthLossType = eMDVI.EquivLengthType
        ValveMDLossFlowValue = eMDVI.LossFactor
        ValveMDLossCoeffFlowValueRed = eMDVI.LossFactor2
        ValveMDLossCoeffFlowValueFlanged = eMDVI.LossFactorUnits
        ValveMDCvKv = eMDVI.LossFactorSource
        ValveMDTubeThickness = eMDVI.Xt
        ValveMDValveOD = eMDVI.FD
        ValveMDValveL = eMDVI.FL
        ValveMDValveID = eMDVI.ValveFL_Diam
        ValveMDPercentOpen = eMDVI.PercentOpen
        ValveMDPercentOpenVariable = eMDVI.PercentOpenDataExists
        ValveMDFlowInfo = eMDVI.IndependentVariable
        ValveMDFlowInfo2 = eMDVI.ConstantA
        ValveMDRefDensity = eMDVI.ReferenceDensity
        ValveMDRedLossAdjustment = eMDVI.ReducedPorts
        ValveMDArea = eMDVI.BaseArea
        ValveMDSource = eMDVI.CdASource
        ValveMDTransientExitPressureYON = eMDVI.FirstTransient
        ValveMDTransientTemperatureYON = eMDVI.SecondTransient
        ValveMDTransientPressurePercentYON = eMDVI.AbsoluteTransientData
        ValveMDTransientSpecialConditions = eMDVI.TransientSpecialCondition
        ValveMDTransientRepeatedYON = eMDVI.RepeatTransient
        ValveMDTransientStartTimePD = eMDVI.TransientStart
        ValveMDTransientExitPressureEvent = eMDVI.FirstEvent
        ValveMDTransientTemperatureEvent = eMDVI.SecondEvent
        ValveMDOptimizeFlag = eMDVI.SizingLevel
        ValveMDConstraintNames = eMDVI.ConstraintType
    End Enum

    ' The loss models the valve window stores in LossType (the Tags of its Loss Model options).
    Private Enum ValveLossModel
        ''' <summary>
        ''' The values are not contiguous. The value 2 has no name here but is still tested as a
        ''' literal in the FlowInfo case of FillJctTypeMDGrid.
        ''' </summary>
        Cv = 0
        K = 1
        ResistanceCurve = 3
        Kv = 7
        EquivLength = 10
    End Enum

    Public Function GetLossMultiplierFromDiameter(ByRef LocalDiamFt As Single) As Single
        ' In EXE mode a runtime error moves on to the next statement, so a failed lookup leaves
        ' the result at the Single default of 0 before the range checks run.
        If EXE_Mode Then On Error Resume Next

        Dim X As Single
        Dim DoesNotExist As Boolean

        ' Converts the diameter from feet into the table's X units. For example, with a factor of
        ' 12, a 0.5 ft diameter is looked up at X = 6.
        X = lossMultDiamUnitFactor * LocalDiamFt

        ' The second argument picks the table column: 1 here, and 3, 5 and 7 in the CdA, FL and ID
        ' lookups.
        GetLossMultiplierFromDiameter = mvarLossMultipliers.GetInterpolatedValue(X, 1, True, DoesNotExist, False)

        ' A result below the special-flag threshold is replaced by the flag value. The threshold
        ' test comes first, so only negatives that are not below it are clamped to zero.
        If GetLossMultiplierFromDiameter < GetSpecialOutputFlags(0, True) Then
            GetLossMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        ElseIf GetLossMultiplierFromDiameter < 0# Then
            GetLossMultiplierFromDiameter = 0#
        End If

    End Function

    Public Function GetCdAMultiplierFromDiameter(ByVal LocalDiamFt As Single) As Single
        If EXE_Mode Then On Error Resume Next

        Dim X As Single
        Dim DoesNotExist As Boolean

        X = lossMultDiamUnitFactor * LocalDiamFt

        ' Reads column 3 and applies the same flag-then-zero clamping as the loss multiplier
        ' lookup.
        GetCdAMultiplierFromDiameter = mvarLossMultipliers.GetInterpolatedValue(X, 3, True, DoesNotExist, False)

        If GetCdAMultiplierFromDiameter < GetSpecialOutputFlags(0, True) Then
            GetCdAMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        ElseIf GetCdAMultiplierFromDiameter < 0.0# Then
            GetCdAMultiplierFromDiameter = 0#
        End If

    End Function

    Public Function GetFLMultiplierFromDiameter(ByVal LocalDiamFt As Single) As Single
        If EXE_Mode Then On Error Resume Next

        Dim X As Single
        Dim DoesNotExist As Boolean

        X = lossMultDiamUnitFactor * LocalDiamFt

        ' Reads column 5, with the same clamping rules.
        GetFLMultiplierFromDiameter = mvarLossMultipliers.GetInterpolatedValue(X, 5, True, DoesNotExist, False)

        If GetFLMultiplierFromDiameter < GetSpecialOutputFlags(0, True) Then
            GetFLMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        ElseIf GetFLMultiplierFromDiameter < 0.0# Then
            GetFLMultiplierFromDiameter = 0#
        End If

    End Function

    Public Function GetIDMultiplierFromDiameter(ByVal LocalDiamFt As Single) As Single
        If EXE_Mode Then On Error Resume Next

        Dim X As Single
        Dim DoesNotExist As Boolean

        X = lossMultDiamUnitFactor * LocalDiamFt

        ' Reads column 7, with the same clamping rules.
        GetIDMultiplierFromDiameter = mvarLossMultipliers.GetInterpolatedValue(X, 7, True, DoesNotExist, False)

        If GetIDMultiplierFromDiameter < GetSpecialOutputFlags(0, True) Then
            GetIDMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        ElseIf GetIDMultiplierFromDiameter < 0.0# Then
            GetIDMultiplierFromDiameter = 0.0#
        End If

    End Function

    ''' <summary>
    ''' Sets the scale that turns a diameter in feet into the multiplier table's X units. It must be
    ''' called again whenever those units change, or every lookup is done at a wrongly scaled X.
    ''' </summary>
    Public Sub SetLossMultDiamUnitFactor()
        Dim LocalCRDS As CRawDataSet

        LocalCRDS = mvarLossMultipliers

        If UnitsExist(LocalCRDS.XUnits) Then
            lossMultDiamUnitFactor = Convert_From_Feet(LocalCRDS.XUnits)
        Else
            ' When the table has no recognised units, diameters are looked up in feet unchanged.
            lossMultDiamUnitFactor = 1
        End If

        LocalCRDS = Nothing

    End Sub
	Private Sub CalcBaseArea()
		' Does nothing while the object is loading, so BaseAreaSqFt keeps its stored value.
		If Me.LoadFlag Then Exit Sub
		
		Dim PNum As Integer
		Dim PIndex As Integer
		Dim BaseAreaSqFtOld As Single
		Dim BaseArea As Single
		
		BaseAreaSqFtOld = Me.BaseAreaSqFt
		
		' -1 stays as the result whenever the area cannot be resolved: units are missing, no pipe
		' is found, or the type is not one of those handled below.
		BaseArea = -1
		
		PNum = System.Math.Abs(ParentJctIndex)
		
		' With no parent junction there is nothing to resolve, and BaseAreaSqFt is left untouched
		' rather than set to -1.
		If PNum = 0 Then Exit Sub
		
		Select Case mvarBaseAreaType
			Case CommonStrings.BaseTypeEnum.baseManual
				If UnitsExist(mvarBaseAreaUnits) Then
					BaseArea = mvarBaseAreaValue * Units.Convert_To_Feet_Squared(mvarBaseAreaUnits)
				End If
				
			Case CommonStrings.BaseTypeEnum.baseManualDiam
				' Circle area from a diameter, converted to feet first. For example, a 2 ft
				' diameter gives 0.785398175 * 4 ≈ 3.1416 sq ft.
				If UnitsExist(mvarBaseAreaUnits) Then BaseArea = 0.785398175 * (mvarBaseAreaValue * Units.Convert_To_Feet(mvarBaseAreaUnits)) ^ 2
				
			Case CommonStrings.BaseTypeEnum.BaseUpstreamPipe, CommonStrings.BaseTypeEnum.BaseUpstreamPipeReduced
				
				' The upstream side is taken as the parent junction's first pipe. The sign of the
				' stored pipe number is dropped before the tag lookup.
				PIndex = PipeIndexFromTag(System.Math.Abs(JctObj(PNum).PipeNumber(1)))

                ' A pipe index of 0 is treated as "not found", and the area stays -1.
                If PIndex <> 0 Then
                    If mvarBaseAreaType = CommonStrings.BaseTypeEnum.BaseUpstreamPipe Then
                        BaseArea = PipeObj(PIndex).Area(diaChangeEnum.diaSolver)
                    ElseIf mvarBaseAreaType = CommonStrings.BaseTypeEnum.BaseUpstreamPipeReduced Then
                        BaseArea = PipeObj(PIndex).Area(diaChangeEnum.diaSolverReduced)
                    End If
                End If

                ' For pipe-based types the manually entered value and units are cleared, so the
                ' area is only ever derived from the pipe.
                mvarBaseAreaValue = 0
                mvarBaseAreaUnits = "None"
				
			Case CommonStrings.BaseTypeEnum.BaseDownstreamPipe, CommonStrings.BaseTypeEnum.BaseDownstreamPipeReduced
				
				' The downstream side is the second pipe when the junction has more than one pipe;
				' otherwise it falls back to the single first pipe.
				If JctObj(PNum).NumberOfPipes > 1 Then
                    PIndex = PipeIndexFromTag(System.Math.Abs(JctObj(PNum).PipeNumber(2)))
				Else
                    PIndex = PipeIndexFromTag(System.Math.Abs(JctObj(PNum).PipeNumber(1)))
				End If

                If PIndex <> 0 Then
                    If mvarBaseAreaType = CommonStrings.BaseTypeEnum.BaseDownstreamPipe Then
                        BaseArea = PipeObj(PIndex).Area(diaChangeEnum.diaSolver)
                    ElseIf mvarBaseAreaType = CommonStrings.BaseTypeEnum.BaseDownstreamPipeReduced Then
                        BaseArea = PipeObj(PIndex).Area(diaChangeEnum.diaSolverReduced)
                    End If
                End If

                mvarBaseAreaValue = 0
                mvarBaseAreaUnits = "None"

        End Select

        ' The property is written only when the computed area differs from the old one. This
        ' includes writing -1 when the area is now unresolved.
        If BaseArea <> BaseAreaSqFtOld Then
            BaseAreaSqFt = BaseArea
        End If

    End Sub


    ''' <summary>
    ''' Appends one name to the 1-based constraint list, growing the array by one slot per call.
    ''' Duplicates are not checked.
    ''' </summary>
    Public Sub AddConstraint(ByRef Name As String)
		If EXE_Mode Then On Error Resume Next

		' The length test runs on the untrimmed name, so only a zero-length name is skipped.
		If Len(Name) = 0 Then Exit Sub
		
		mvarNumConstraints = mvarNumConstraints + 1
		ReDim Preserve mvarConstraintName(mvarNumConstraints)
		mvarConstraintName(mvarNumConstraints) = Trim(Name)
	End Sub
	
	''' <summary>
	''' The count, not the array bound, governs reads. After this call the list reads as empty even
	''' though slot 1 exists.
	''' </summary>
	Public Sub ClearConstraints()
		
		mvarNumConstraints = 0
		ReDim mvarConstraintName(1)
		
	End Sub
	''' <summary>
	''' Works as an iterator. With PrevLineNumber 0 or above, it returns the next entry after that
	''' index whose status equals ReturnStatus (2 matches every status) and puts that entry's index
	''' back into PrevLineNumber. When no entry is left it returns 0 and "". Any other negative
	''' value only counts the matches. For example, with statuses (1,0,1) and ReturnStatus 1, start
	''' 0 returns index 1, start 1 returns index 3, and start 3 ends with 0.
	''' </summary>
	Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
		If EXE_Mode Then On Error Resume Next

		Dim I As Integer
		Dim I2 As Integer
		Dim FirstIndex As Integer
		
		If PrevLineNumber = GetPropDefsFunctionCode.GetPropDefsNumber Then
			
			' The reset sizes both arrays to 10 slots and empties the list. ReDim drops any old
			' entries.
			mvarNumPropDefs = 0
			ReDim mvarPropDefString(10)
			ReDim mvarPropDefStatus(10)
			
			Exit Sub
		End If
		
		If PrevLineNumber < 0 Then
			FirstIndex = 1
		Else
			FirstIndex = PrevLineNumber + 1
		End If
		
		' Past the end, or with an empty list, the call returns the end marker at once.
		If FirstIndex > mvarNumPropDefs Then
			PrevLineNumber = 0
			DefinedString = ""
			Exit Sub
		End If
		
		I2 = 0
		
		For I = FirstIndex To mvarNumPropDefs
			
			If mvarPropDefStatus(I) = ReturnStatus Or ReturnStatus = 2 Then
				' Counting mode: each match is tallied and the loop continues to the end. With
				' statuses (1,0,1) and ReturnStatus 1, the count is 2.
				If PrevLineNumber < 0 Then
					I2 = I2 + 1
				Else
					' Status 0 means undefined and any other status means defined. DefinitionOnly
					' returns the bare text without that suffix.
					If DefinitionOnly Then
						DefinedString = mvarPropDefString(I)
					ElseIf mvarPropDefStatus(I) = 0 Then 
						DefinedString = mvarPropDefString(I) & " = Undefined"
					Else 
						DefinedString = mvarPropDefString(I) & " = Defined"
					End If
					PrevLineNumber = I
					Exit For
				End If
			ElseIf I = mvarNumPropDefs And PrevLineNumber >= 0 Then 
				PrevLineNumber = 0
				DefinedString = ""
			End If
		Next I
		
		' Counting mode returns the tally in PrevLineNumber with an empty string.
		If PrevLineNumber < 0 Then
			
			PrevLineNumber = I2
			DefinedString = ""
			
		End If
		
	End Sub

    ''' <summary>
    ''' Restores the parameters saved by MakeTempJctTypeMDSettings, so a snapshot must exist first.
    ''' Passing True only discards the snapshot and leaves the current values untouched.
    ''' </summary>
    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        If EXE_Mode Then On Error Resume Next

        Dim J As Integer

        If ClearTempOnly = True Then
            mvarMDStore = Nothing
            Exit Sub
        End If

        ' Everything is cleared before replaying, so parameters absent from the snapshot do not
        ' survive the restore.
        ClearAllJctTypeMDParams()

        With mvarMDStore
            For J = 1 To .NumElements
                ' Each saved element is re-applied through SetJctTypeMDParam in stored order.
                SetJctTypeMDParam(.Element(J), True)
            Next J
        End With

    End Sub
    Public Sub MakeTempJctTypeMDSettings()
        If EXE_Mode Then On Error Resume Next

        'make a copy of current jct type MD parameter values
        Dim I As Integer

        ' Any earlier snapshot is replaced, never merged.
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray

        ' The parameter arrays are 1-based, so slot 0 is not copied.
        For I = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(I), -1)
        Next I

    End Sub
	Public Sub TransferMDSettings()
		'Set all jct MD settings to current settings of system data object
		If EXE_Mode Then On Error Resume Next

		Dim I As Integer

        Dim ValveObject As CJctValve

        ValveObject = AllJctTypeObj.JValve

        ' The count and the values come from the shared valve object in AllJctTypeObj, which makes
        ' this junction match the system-wide valve defaults.
        mvarNumMDParameters = ValveObject.NumMDParams

        ' ReDim without Preserve discards the old values before the copy.
        ReDim mvarMDParameters(mvarNumMDParameters)

        For I = 1 To mvarNumMDParameters
            mvarMDParameters(I) = ValveObject.MDParam(I)
        Next I

        ValveObject = Nothing

    End Sub
	''' <summary>
	''' Appends the cells for one master-default parameter to ClipString, each cell prefixed by a
	''' tab. Every branch of a given parameter should append the same number of cells so that later
	''' columns stay aligned. Parameter numbers not listed add nothing.
	''' </summary>
	Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
		If EXE_Mode Then On Error Resume Next

		Dim I As Integer
		
		Dim PrintDia As Single
		Dim PrintDia2 As Single
		Dim PrintDia3 As Single
		
		Select Case ParamNum
			
			Case ValveMDParamNums.ValveMDExitType
				' ExitType -1 is the Boolean True value, shown as "Yes".
				If ExitType = -1 Then
					ClipString = ClipString & vbTab & "Yes"
				Else
					ClipString = ClipString & vbTab & "No"
				End If

            Case ValveMDParamNums.ValveMDBackPressure
                If UnitsExist(BackPressureUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(BackPressure)
                    ClipString = ClipString & vbTab & Trim(BackPressureUnits)
                Else
                    ' Without units, two empty cells still fill the value and units columns.
                    ClipString = ClipString & vbTab & vbTab
                End If

            Case ValveMDParamNums.ValveMDBackTemperature
                If UnitsExist(BackTemperatureUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(BackTemperature)
                    ClipString = ClipString & vbTab & Trim(BackTemperatureUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If

            Case ValveMDParamNums.ValveMDRestrictedArea
				If UnitsExist(RestrictedAreaUnits) Then
					ClipString = ClipString & vbTab & ToSTR(RestrictedArea)
					ClipString = ClipString & vbTab & Trim(RestrictedAreaUnits)
				Else
                    ClipString = ClipString & vbTab & vbTab
				End If

            Case ValveMDParamNums.ValveMDLossCoefficient
				' For Cv and Kv the label appears only when a positive coefficient is stored;
				' otherwise the cell is left empty.
				If LossType = ValveLossModel.Cv Then
					If mvarUserLossValue > 0 Then
						ClipString = ClipString & vbTab & "Cv"
					Else
                        ClipString = ClipString & vbTab
					End If
				ElseIf(LossType = ValveLossModel.Kv) Then
					If mvarUserLossValue > 0 Then
						ClipString = ClipString & vbTab & "Kv"
					Else
                        ClipString = ClipString & vbTab
					End If
					
				ElseIf LossType = ValveLossModel.K Then 
					' A constant K comes from any source except 3-K, while the 3-K source makes K
					' vary.
					If ValveSource = valveSourceEnum.valveSourceDarby3K Then
						ClipString = ClipString & vbTab & "K Variable"
					Else
						ClipString = ClipString & vbTab & "K Constant"
					End If
				ElseIf(LossType = ValveLossModel.EquivLength) Then
					If ValveSource = GlobalMod.valveSourceEnum.valveSourceEquivLength Then
						ClipString = ClipString & vbTab & "Equivalent Length"
					End If
					
				ElseIf LossType = ValveLossModel.ResistanceCurve Then 
					ClipString = ClipString & vbTab & "Resistance Curve"
					
				End If
			Case ValveMDParamNums.ValveMDValvePresentationStyle
				If ValveSource = valveSourceEnum.valveSourceDarby3K Then
					' The style text applies only to the 3-K source; every other source shows the
					' not-applicable text.
					ClipString = ClipString & vbTab & JUNCTION.Darby3KLossTypeText_Valves(Darby3KLossType, False)
				Else
					ClipString = ClipString & vbTab & COMMON.GetSpecialOutputTextNA
				End If
				
            Case ValveMDParamNums.ValveMDEquivLengthLossType
                If ValveSource = GlobalMod.valveSourceEnum.valveSourceEquivLength Then
                    ClipString = ClipString & vbTab & JUNCTION.EquivLengthLossTypeText_Valves(EquivLengthLossType)
				Else
					ClipString = ClipString & vbTab & GetSpecialOutputTextNA
				End If
				
			Case ValveMDParamNums.ValveMDLossFlowValue
				If ValveSource = valveSourceEnum.valveSourceDarby3K Then
					' For user-given 3-K coefficients a value of 0 is printed, because the test is
					' >= 0. Other 3-K types print the first of the three values returned by
					' Darby3KLossTypeValues_Valves.
					If Darby3KLossType = Darby3KLossTypeEnum.Darby3KLoss Then 
						If mvarUserLossValue >= 0 Then
							ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
						Else
							ClipString = ClipString & vbTab & ""
						End If
					Else
                        JUNCTION.Darby3KLossTypeValues_Valves(Darby3KLossType, PrintDia, PrintDia2, PrintDia3)
                        ClipString = ClipString & vbTab & ToSTR(PrintDia)
					End If
				ElseIf ValveSource = GlobalMod.valveSourceEnum.valveSourceEquivLength Then
                    If mvarUserLossValue >= 0 Then
                        ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
                    Else
                        ClipString = ClipString & vbTab
                    End If
                ElseIf LossType = ValveLossModel.Cv Or LossType = ValveLossModel.Kv Then 
					' Cv and Kv need a strictly positive value; a value of 0 prints as an empty
					' cell.
					If mvarUserLossValue > 0 Then
						ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
					Else
						ClipString = ClipString & vbTab & ""
					End If
					
				ElseIf LossType = ValveLossModel.K Then 
					' With a reduced-port adjustment, K follows the positive-only rule. Without
					' one, the stored K is printed whatever its sign.
					If UseRedPortLoss = True Then
						If (mvarUserLossValue > 0) Then
							ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
						Else
							ClipString = ClipString & vbTab & ""
						End If
					Else
						ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
					End If
				ElseIf(LossType = ValveLossModel.ResistanceCurve) Then
					' A resistance curve has no single coefficient to show, so the cell is filled
					' with "Variable" instead.
					ClipString = ClipString & vbTab & "Variable"
				Else
					ClipString = ClipString & vbTab & ""
				End If
				
			Case ValveMDParamNums.ValveMDLossCoeffFlowValueRed
				If ValveSource = valveSourceEnum.valveSourceDarby3K Then
					If Darby3KLossType = Darby3KLossTypeEnum.Darby3KLoss Then 
						If mvarUserLossValue2 >= 0 Then
							ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue2)
						Else
							ClipString = ClipString & vbTab & ""
						End If
					Else
                        ' The second value returned by Darby3KLossTypeValues_Valves feeds this
                        ' cell, and the flanged case uses the third.
                        JUNCTION.Darby3KLossTypeValues_Valves(Darby3KLossType, PrintDia, PrintDia2, PrintDia3)
                        ClipString = ClipString & vbTab & ToSTR(PrintDia2)
					End If
				ElseIf ValveSource = GlobalMod.valveSourceEnum.valveSourceEquivLength Then
                    If mvarUserLossValue2 >= 0 Then
                        ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue2)
                    Else
                        ClipString = ClipString & vbTab
                    End If
                Else
					ClipString = ClipString & vbTab & GetSpecialOutputTextNA
				End If
				
			Case ValveMDParamNums.ValveMDLossCoeffFlowValueFlanged
				If ValveSource = valveSourceEnum.valveSourceDarby3K Then
					If Darby3KLossType = Darby3KLossTypeEnum.Darby3KLoss Then 
						If mvarUserLossValue3 >= 0 Then
							ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue3)
						Else
							ClipString = ClipString & vbTab & ""
						End If
					Else
                        JUNCTION.Darby3KLossTypeValues_Valves(Darby3KLossType, PrintDia, PrintDia2, PrintDia3)
                        ClipString = ClipString & vbTab & ToSTR(PrintDia3)
					End If
				ElseIf ValveSource = GlobalMod.valveSourceEnum.valveSourceEquivLength Then
					' For equivalent length this cell holds the length unit, taken from the
					' system-wide alternate loss method.
					If COMPDATA.SystemData.AltLossFactorMethod = GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English Then
						ClipString = ClipString & vbTab & "feet"
					ElseIf COMPDATA.SystemData.AltLossFactorMethod = GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric Then 
						ClipString = ClipString & vbTab & "meters"
					End If
				Else
					ClipString = ClipString & vbTab & GetSpecialOutputTextNA
				End If
				
            Case ValveMDParamNums.ValveMDCvKv
                Select Case LossType
                    Case ValveLossModel.Cv, ValveLossModel.Kv
                        ' The table-versus-user choice applies only to Cv and Kv. Other models
                        ' report 3-K or N/A here.
                        If CvKvFromTable = False Then
                            ClipString = ClipString & vbTab & "User Specified"
                        Else
                            If LossType = ValveLossModel.Cv Then
                                ClipString = ClipString & vbTab & "Cv From Table"
                            ElseIf LossType = ValveLossModel.Kv Then
                                ClipString = ClipString & vbTab & "Kv From Table"
                            End If
                        End If
                    Case Else
                        If ValveSource = valveSourceEnum.valveSourceDarby3K Then
                            ClipString = ClipString & vbTab & "3-K (Darby)"
                        Else
                            ClipString = ClipString & vbTab & "N/A"
                        End If
                End Select

            Case ValveMDParamNums.ValveMDTubeThickness
                ' Tube thickness, OD and length are shown only for Cv or Kv and only when
                ' positive; otherwise one empty cell is written.
                If (LossType = ValveLossModel.Cv Or LossType = ValveLossModel.Kv) And XT(diaChangeEnum.diaInput) > 0 Then
                    ClipString = ClipString & vbTab & ToSTR(XT(diaChangeEnum.diaInput))
                Else
                    ClipString = ClipString & vbTab
                End If

            Case ValveMDParamNums.ValveMDValveOD
                If (LossType = ValveLossModel.Cv Or LossType = ValveLossModel.Kv) And FD > 0.0# Then
                    ClipString = ClipString & vbTab & ToSTR(FD)
                Else
                    ClipString = ClipString & vbTab
                End If

            Case ValveMDParamNums.ValveMDValveL
                If (LossType = ValveLossModel.Cv Or LossType = ValveLossModel.Kv) And FL > 0.0# Then
                    ClipString = ClipString & vbTab & ToSTR(FL)
                Else
                    ClipString = ClipString & vbTab
                End If

            Case ValveMDParamNums.ValveMDValveID
                ' The ID writes two cells, value and units, or two empty cells in the other
                ' branch.
                If (LossType = ValveLossModel.Cv Or LossType = ValveLossModel.Kv) And UnitsExist(IDUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(ID)
                    ClipString = ClipString & vbTab & Trim(IDUnits)
                Else
                    ClipString = ClipString & vbTab
                    ClipString = ClipString & vbTab
                End If

            Case ValveMDParamNums.ValveMDPercentOpen
                If PctOpen > 0.0# Then
                    ClipString = ClipString & vbTab & ToSTR(PctOpen)
                Else
                    ClipString = ClipString & vbTab
                End If

            Case ValveMDParamNums.ValveMDPercentOpenVariable
                ' The open-percent setting counts as variable as soon as its data holds any point.
                If (mvarOpenPctInfo.NumDataPoints > 0) Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If

            Case ValveMDParamNums.ValveMDFlowInfo
                Select Case LossType
                    Case ValveLossModel.Cv, ValveLossModel.Kv, ValveLossModel.K, ValveLossModel.EquivLength
                        ' Four empty cells stand in for the flow label/units pair and the loss
                        ' label/units pair written for curve-type models.
                        ClipString = ClipString & vbTab & vbTab & vbTab & vbTab
                    Case Else
                        If FlowType = 0 Then 'vol flow
                            ClipString = ClipString & vbTab & "Vol. Flow Rate"
                            ClipString = ClipString & vbTab & Trim(FlowUnits)
                        ElseIf FlowType = 1 Then 'mass flow
                            ClipString = ClipString & vbTab & "Mass Flow Rate"
                            ClipString = ClipString & vbTab & Trim(FlowUnits)
                        ElseIf FlowType = 2 Then 'velocity
                            ClipString = ClipString & vbTab & "Velocity"
                            ClipString = ClipString & vbTab & Trim(FlowUnits)
                        ElseIf FlowType = 3 Then
                            ' Reynolds number is dimensionless, so "None" fills its units cell. A
                            ' FlowType outside 0-3 adds no cells here.
                            ClipString = ClipString & vbTab & "Reynolds No." & vbTab & "None"
                        End If

                        ' Loss type 2 writes a K column with no units. A resistance curve writes
                        ' head loss or pressure loss with its units instead.
                        If LossType = 2 Then
                            ClipString = ClipString & vbTab & "K" & vbTab & "None"
                        ElseIf LossType = ValveLossModel.ResistanceCurve Then
                            If PressureType = 0 Then 'head loss
                                ClipString = ClipString & vbTab & "Head Loss"
                                ClipString = ClipString & vbTab & Trim(PressureUnits)
                            Else 'press loss
                                ClipString = ClipString & vbTab & "Pressure Loss"
                                ClipString = ClipString & vbTab & Trim(PressureUnits)
                            End If
                        End If
                End Select

            Case ValveMDParamNums.ValveMDFlowInfo2
                Select Case LossType
                    Case ValveLossModel.Cv, ValveLossModel.Kv, ValveLossModel.K, ValveLossModel.EquivLength
                        ' Five empty cells match the five curve-fit constants written in the other
                        ' branch.
                        ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab
                    Case Else

                        If CurveFitType = 1 Or CurveFitType = -2 Then
                            For I = 0 To 4
                                ' Constants above NumCurveFitConsts print as 0. For example, with
                                ' NumCurveFitConsts = 2 the cells read c0, c1, c2, 0, 0.
                                If I <= NumCurveFitConsts Then
                                    ClipString = ClipString & vbTab & ToSTR(mvarCurveFitConstant(I))
                                Else
                                    ClipString = ClipString & vbTab & ToSTR(0)
                                End If
                            Next I
                        ElseIf CurveFitType = 2 Then 
                            For I = 0 To 4
                                ' XY-data curves have no constants, so each of the five cells
                                ' carries the "XY-Data" marker.
                                ClipString = ClipString & vbTab & "XY-Data"
                            Next I
                        End If
                End Select

            Case ValveMDParamNums.ValveMDRefDensity
                Select Case RefDensityType
                    Case GlobalMod.refdensityEnum.NoCorrection
                        ' Each density option writes two cells; the fixed options leave the units
                        ' cell empty.
                        ClipString = ClipString & vbTab & "No Correction" & vbTab
                    Case GlobalMod.refdensityEnum.WaterAtSTP
                        ClipString = ClipString & vbTab & "Water @STP" & vbTab
                    Case GlobalMod.refdensityEnum.UserSpecified
                        ClipString = ClipString & vbTab & RefDensityUserValue.ToString & vbTab & RefDensityUserUnits
                End Select

            Case ValveMDParamNums.ValveMDRedLossAdjustment
                If UseRedPortLoss Then
                    ' The adjustment is packed into a single cell, such as "<type name>, Port Size
                    ' = <diameter> <units>".
                    ClipString = ClipString & vbTab & RedPortTypeNames(RedPortType) & ", Port Size = " & CStr(PortDia) & " " & RedPortUnits
                Else
                    ClipString = ClipString & vbTab & "N/A"
                End If

            Case ValveMDParamNums.ValveMDArea
                Select Case mvarBaseAreaType
                    Case CommonStrings.BaseTypeEnum.baseManual
                        ClipString = ClipString & vbTab & ToSTR(mvarBaseAreaValue) & vbTab & Trim(mvarBaseAreaUnits)
                    Case CommonStrings.BaseTypeEnum.baseManualDiam
                        ClipString = ClipString & vbTab & ToSTR(mvarBaseAreaValue) & vbTab & Trim(mvarBaseAreaUnits)
                    Case CommonStrings.BaseTypeEnum.BaseUpstreamPipe
                        ' Pipe-based areas write a label and an empty units cell, keeping the
                        ' two-cell layout of the manual types.
                        ClipString = ClipString & vbTab & "Upstream Pipe" & vbTab
                    Case CommonStrings.BaseTypeEnum.BaseDownstreamPipe
                        ClipString = ClipString & vbTab & "Downstream Pipe" & vbTab
                    Case CommonStrings.BaseTypeEnum.BaseUpstreamPipeReduced
                        ClipString = ClipString & vbTab & "Upstream Pipe Reduced" & vbTab
                    Case CommonStrings.BaseTypeEnum.BaseDownstreamPipeReduced
                        ClipString = ClipString & vbTab & "Downstream Pipe Reduced" & vbTab
                End Select

            Case ValveMDParamNums.ValveMDSource
                Select Case ValveSource
                    Case GlobalMod.valveSourceEnum.valveSourceHandbook
                        ClipString = ClipString & vbTab & "Generic"
                    Case GlobalMod.valveSourceEnum.valveSourceUser
                        ClipString = ClipString & vbTab & "User Specified"
                    Case GlobalMod.valveSourceEnum.valveSourceDarby3K
                        ClipString = ClipString & vbTab & "3-K (Darby)"
                    Case GlobalMod.valveSourceEnum.valveSourceEquivLength
                        ClipString = ClipString & vbTab & "Equivalent Length"
                End Select

            Case ValveMDParamNums.ValveMDTransientExitPressureYON
                ' Every transient cell is written only when transient features are shown.
                ' Otherwise the parameter adds no cell at all.
                If COMPDATA.ShowTransientFeatures = True Then
                    If mvarTransientData(GlobalMod.transientCondEnum.ExitPressure).YDataVaries(1) Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If

            Case ValveMDParamNums.ValveMDTransientTemperatureYON
                If COMPDATA.ShowTransientFeatures = True Then
                    If mvarTransientData(GlobalMod.transientCondEnum.ExitTemp).YDataVaries(1) Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If

            Case ValveMDParamNums.ValveMDTransientPressurePercentYON
                If COMPDATA.ShowTransientFeatures = True Then
                    ' A PctDependentValues of 0 is reported as "Yes"; any other value is reported
                    ' as "No".
                    If PctDependentValues = 0 Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If

            Case ValveMDParamNums.ValveMDTransientSpecialConditions
                If COMPDATA.ShowTransientFeatures = True Then
                    Select Case TransientSpecialCondition
                        Case GlobalMod.transientSpecialConditionsEnum.TransientSpecialConditionsNone
                            ClipString = ClipString & vbTab & "None"
                        Case GlobalMod.transientSpecialConditionsEnum.TransientSpecialConditionsIgnore
                            ClipString = ClipString & vbTab & "Ignore Transient"
                    End Select
                End If

            Case ValveMDParamNums.ValveMDTransientRepeatedYON
                If COMPDATA.ShowTransientFeatures = True Then
                    ' Repetition is judged from the exit-pressure entry alone; any nonzero value
                    ' counts as repeated.
                    If mvarRepeatTransient(GlobalMod.transientCondEnum.ExitPressure) <> 0 Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If

            Case ValveMDParamNums.ValveMDTransientStartTimePD
                If COMPDATA.ShowTransientFeatures = True Then
                    ' An AbsoluteTime of 0 means the transient starts at a time; any other value
                    ' means it starts on an event.
                    If AbsoluteTime = 0 Then
                        ClipString = ClipString & vbTab & "Start Time"
                    Else
                        ClipString = ClipString & vbTab & "Event"
                    End If
                End If

            Case ValveMDParamNums.ValveMDTransientExitPressureEvent
                If COMPDATA.ShowTransientFeatures = True Then
                    ' An event parameter of 0 or more counts as an existing event, and a negative
                    ' value means none.
                    If mvarEventParameter(GlobalMod.transientCondEnum.ExitPressure) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If

            Case ValveMDParamNums.ValveMDTransientTemperatureEvent
                If COMPDATA.ShowTransientFeatures = True Then
                    If mvarEventParameter(GlobalMod.transientCondEnum.ExitTemp) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If

            Case ValveMDParamNums.ValveMDOptimizeFlag
                ' The levels are compared in order, and any unmatched level prints "None".
                If mvarOptimizeFlag = OptConstraintEnum.OptConstraintSized Then
                    ClipString = ClipString & vbTab & "Sized"
                ElseIf mvarOptimizeFlag = OptConstraintEnum.OptConstraintCost Then 
                    ClipString = ClipString & vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = OptConstraintEnum.OptConstraintCostReportOnly Then 
                    ClipString = ClipString & vbTab & "Cost Report Only"
                Else
                    ClipString = ClipString & vbTab & "None"
                End If

            Case ValveMDParamNums.ValveMDConstraintNames
                If mvarNumConstraints = 0 Then
                    ClipString = ClipString & vbTab & "None"
                Else
                    Dim clipstr As String
                    clipstr = ""
                    ' Names are joined into one cell with commas. For example, the constraints "A"
                    ' and "B" give "A, B".
                    For I = 1 To mvarNumConstraints
                        If I > 1 Then clipstr = clipstr & ", "
                        clipstr = clipstr & mvarConstraintName(I)
                    Next
                    ClipString = ClipString & vbTab & clipstr
                End If

            Case eMDVI.VlvType
                ' This parameter has no alias in ValveMDParamNums, so it is matched directly by
                ' its eMDVI value.
                ClipString = ClipString & vbTab & Trim(JctCostDBDesc)

        End Select

    End Sub

End Class
