Option Strict Off
Option Explicit On

Partial Friend Class CJctReliefValve

    ' Scenario data actions (ActionType of BuildJctTypeScenarioData): 4 adds a scenario; printing
    ' is an action no caller asks for.
    Private Enum actionTypeEnum
        ActionAddScenario = 4
        ActionPrintScenario = 5
    End Enum

    ' Status of one line of the property definition: 1 complete, 0 lacking data.
    Private Const PROP_STATUS_VALID As Integer = 1
    Private Const PROP_STATUS_INVALID As Integer = 0
	
	'DEFINE THE LOCAL COPIES OF CLASS PROPERTIES
	'================================================================
	
	'THE FOLLOWING PROPERTY IS USED BY J INPUT FORM AND THE JUNCTION PROCESSOR ONLY --------------
	'a value of 2 means the valve has both an entrance and exit pressure; in this case, either the exit
	'pressure will be specified and the set pressure will be unspecified and solved for, or visa versa
	'a value of 3 means that the valve has both an entrance and exit pressure and both pressures are given
	'and then THE VALVE USED AS A CHECK VALVE DOES NOT OPEN WITH NORMAL FORWARD FLOW
	
	'a value of 2 means that only raw data are given
	'PRIOR TO REVISION 8.0.0.0, WAS ARRAY DIM'D TO MAX_VALVE_CONSTANTS
	
	'THE FOLLOWING PROPERTIES ARE USED BY THE JUNCTION INPUT FORM, THE JUNCTION PROCESSOR, AND EXITPROC,
	'EXCEPT WHERE NOTED
	
	Private mvarTransientData(1) As CRawDataSet
	
	'This is redefined in the class Initialize procedure
	
	'PRIOR TO REVISION 8.0.0.0, WAS ARRAY DIM'D TO MAX_TRANSIENT_DATA_POINTS

	Private mvarRepeatTransient(1) As Integer 'array - part of transient variable job data collection
	'PRIOR TO REVISION 8.0.0.0, WAS ARRAY DIM'D TO MAX_GENERIC_PIPEDATA
	
	''' <summary>
	''' Upper bound 24 gives indexes 0 to 24.
	''' </summary>
	Private mvarDataOrigin(24) As String
	Private mvarDataOriginDisplay(24) As String
	'DIM EXPANDED ARRAYS TO 25; working buffers exist in all 4 subs in mjctgen.BAS to 20; changed to
	'20 from 15, which was incorrect (WAS 15 PRIOR TO REV. 6.0.14)
	
	Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
		Dim ErrorString As String
		Dim CurveDataFound As Boolean
		Dim DataSetIndex As Integer
		Dim ndx As Integer
		
		' The result starts True and is only ever set to False, so every check still runs and
		' records a status even after an earlier failure.
		JctPropertiesOK = True
		
		'CHECK THAT ALL DATA EXISTS ------------------
		Select Case ValveType
			Case 1
				' With remote sensing on, no set pressure is needed; the remote high setpoint is
				' checked further down instead.
				If Not UseRemoteSensing Then
					mvarNumPropDefs = mvarNumPropDefs + 1
					mvarPropDefString(mvarNumPropDefs) = "Set Pressure"
					If UnitsExist(CrackPressureUnits) = False Then
						JctPropertiesOK = False
						mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
					End If
				End If
			Case 2, 3
				If Not UseRemoteSensing Then
					mvarNumPropDefs = mvarNumPropDefs + 1
					mvarPropDefString(mvarNumPropDefs) = "Set Pressure"
					If UnitsExist(CrackPressureUnits) = False Then
						JctPropertiesOK = False
						mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
					End If
				End If
				' Valve types 2 and 3 always need an exit pressure, whether or not remote sensing
				' is on.
				mvarNumPropDefs = mvarNumPropDefs + 1
				mvarPropDefString(mvarNumPropDefs) = "Exit Pressure"
				If UnitsExist(BackPressureUnits) = False Then
					JctPropertiesOK = False
					mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
				Else
					mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
				End If
		End Select
        mvarNumPropDefs = mvarNumPropDefs + 1
        ' This label is overwritten for most loss types; the loss coefficient and CdA cases keep
        ' "Loss Value".
        mvarPropDefString(mvarNumPropDefs) = "Loss Value" 'required
        Select Case LossType
            ' These loss types add two entries: Cv is checked against the user loss value and Xt
            ' against mvarRestrictedArea, and both must be positive.
            Case lossTypeEnum.ValveLossAdvanced, lossTypeEnum.ValveLossCvKv
                mvarPropDefString(mvarNumPropDefs) = "Cv"
                If mvarUserLossValue <= 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
                End If
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Xt"
                If mvarRestrictedArea <= 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
                End If
            Case lossTypeEnum.ValveLossLossCoeff
                ' A loss coefficient of zero is accepted; only negative values fail.
                If mvarUserLossValue < 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
                End If
            Case lossTypeEnum.ValveLossCDASet, lossTypeEnum.ValveLossCDASolver
                'for these two cases must check for either codes or points
                CurveDataFound = False
                If CurveFitType = 2 Then
                    DataSetIndex = COMPDATA.RawDataManager.GetDataSetIndex(Parent.RawDataFileName)
                    If DataSetIndex > 0 Then
                        ' A raw data set counts only when it is found (index above zero) and has
                        ' at least two points.
                        If COMPDATA.RawDataManager.RawDataSet(DataSetIndex).NumDataPoints > 1 Then
                            CurveDataFound = True
                        End If
                    End If
                Else
                    ' Any nonzero constant counts as curve data. If NumCurveFitConsts is zero or
                    ' all the constants are zero, the entry is invalid.
                    For ndx = 0 To NumCurveFitConsts - 1
                        If mvarCurveFitConstant(ndx) <> 0 Then
                            CurveDataFound = True
                            Exit For
                        End If
                    Next ndx
                End If
                If CurveDataFound = False Then
                    'Curves must be checked for either codes or points
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
                End If
            Case lossTypeEnum.ValveLossVariableKc, lossTypeEnum.ValveLossVariableCvKv
                'Full-Open Loss Value (with Kc defined) OR CVvKv table must exist
                If VariableDataType = 0 Then
                    mvarPropDefString(mvarNumPropDefs) = "Full Open Loss Value"
                    If mvarUserLossValue <= 0 Then
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
                    End If
                Else
                    ' For table data the error text from VariableCvKvOK replaces the label, so the
                    ' status list shows the reason the table failed.
                    If VariableCvKvOK(Parent, ErrorString) = False Then
                        mvarPropDefString(mvarNumPropDefs) = ErrorString
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
                    End If
                End If
            Case lossTypeEnum.ValveLossCvKvManu
                'Full-Open Loss Value (with Kc defined) OR CVvKv table must exist
                If VariableDataType = 0 Then
                    mvarPropDefString(mvarNumPropDefs) = "Full Open Loss Value"
                    If mvarUserLossValue <= 0 Then
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
                    End If
                Else
                    If VariableCvKvOK(Parent, ErrorString) = False Then
                        mvarPropDefString(mvarNumPropDefs) = ErrorString
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
                    End If
                End If
        End Select
		' The reference density entry is added only when LossType is 3. NoCorrection and
		' WaterAtSTP need no input, while a user-specified density needs both a positive value and
		' known units.
		If LossType = 3 Then
			mvarNumPropDefs = mvarNumPropDefs + 1
			mvarPropDefString(mvarNumPropDefs) = "Reference Density"
			Select Case RefDensityType
				Case refdensityEnum.NoCorrection
					mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
				Case refdensityEnum.WaterAtSTP
					mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
				Case refdensityEnum.UserSpecified
					If (RefDensityUserValue <= 0) Or (UnitsExist(RefDensityUserUnits) = False) Then
						JctPropertiesOK = False
						mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
					End If
			End Select
		End If
		' Only base area types 2 and 3 take a user value, and that value needs both a positive
		' number and known units.
		If (mvarBaseAreaType = 2) Or (mvarBaseAreaType = 3) Then
			mvarNumPropDefs = mvarNumPropDefs + 1
			mvarPropDefString(mvarNumPropDefs) = "Base Area"
			If (mvarBaseAreaValue <= 0) Or (UnitsExist(mvarBaseAreaUnits) = False) Then
				JctPropertiesOK = False
				mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
			Else
				mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
			End If
		End If
		
		'if remote sensing set, must have high setpoint pressure
		If UseRemoteSensing Then
			mvarNumPropDefs = mvarNumPropDefs + 1
			mvarPropDefString(mvarNumPropDefs) = "Remote Sensing High Pressure Setpoint"
			If RemoteSetpointHigh <= 0 Then
				JctPropertiesOK = False
				mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_INVALID
			Else
				mvarPropDefStatus(mvarNumPropDefs) = PROP_STATUS_VALID
			End If
		End If
		
	End Function
	
	''' <summary>
	''' GSCParameter 0 maps to LossValueUser and 1 maps to RestrictedArea; other solver value types
	''' and parameters leave both unchanged.
	''' </summary>
	Public Sub TransferSolverValuesToUser(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
		'TransferSolverValuesToUser returns the GSC bound value to its associated user property
		
				
		'RestrictedArea
		'   ValveType = 1 means that there is only a set pressure - in this case, there is no loss value
		'       to solve for on the backside of the junction equation
		'   ValveType = 2 or 3 means that there are two pressures specified: crack and back pressure
		'       Case 2: Crack pressure given; backpressure unknown
		'       Case 3: Crack & backpressure both specified
		'THEREFORE, AS OF VERSION 4.0, CD*A RATHER THAN XT IS ALWAYS SOLVED FOR as the set iterated solver value
		If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
			Select Case GSCParameter
				Case 0
					' The user value is saved before it is overwritten so that a later call with
					' ResetFlag True can restore it. A second call without a reset in between
					' would save the solver value in its place, and a reset with no earlier save
					' restores whatever was stored last.
					If ResetFlag = False Then
						mvarStoredLossValueUser = LossValueUser 'store existing user value for later reset
						LossValueUser = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
					Else
						LossValueUser = mvarStoredLossValueUser
					End If
				Case 1
					If ResetFlag = False Then
						mvarStoredRestrictedArea = RestrictedArea 'store existing user value for later reset
						RestrictedArea = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
					Else
						RestrictedArea = mvarStoredRestrictedArea
					End If
			End Select
		End If
		
	End Sub
	
	''' <summary>
	''' Parameter 0 is kept in this object, while parameter 1 is handed to JctObj(ParentJctIndex),
	''' so the two values are stored in different places.
	''' </summary>
	Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
		If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
			Select Case GSCParameter
				Case 0
					mvarSolverLossValue = ValueToSet
				Case 1
					JctObj(ParentJctIndex).CdASolverSet(ValueToSet)
			End Select
		End If
		
	End Sub
	
	''' <summary>
	''' ReturnUnits is cleared first, so any solver value type other than GSC returns 0 with empty
	''' units.
	''' </summary>
	Public Function GetSolverValueInUserUnits(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
		ReturnUnits = ""
		Select Case solverValueType
			Case GlobalMod.solverValueTypeEnum.solverValueTypeGSC 'Returns the simulated XT value
				Select Case GSCParameter
					Case 0
						SolverValue = mvarSolverLossValue
						GetSolverValueInUserUnits = mvarSolverLossValue
						' The parameter 0 loss value has no units, so it is returned unscaled.
						ReturnUnits = "None"
					Case 1
						SolverValue = JctObj(ParentJctIndex).CdASolver(False)
						' The solver area is held in square feet and is scaled to the user's area
						' units; with a factor of 144, 0.5 becomes 72. When the units are unknown
						' the function returns 0, but SolverValue and ReturnUnits are still
						' filled.
						If UnitsExist(RestrictedAreaUnits) = True Then
							GetSolverValueInUserUnits = SolverValue * Convert_From_Feet_Squared(RestrictedAreaUnits)
						End If
						ReturnUnits = RestrictedAreaUnits
				End Select
		End Select
		
	End Function
	
	Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
		' In EXE mode a failing statement is skipped and the loop goes on, so the returned string
		' can be built from partly read fields.
		If EXE_Mode Then On Error Resume Next
		
		Dim SlotNumber As Integer
		Dim i As Integer
        Dim NextHitOK As Boolean
		Dim NewVal, ParentVal As String
		Dim DataSource As datasourceEnum
		Dim DefaultDataToUse As Integer
        Dim ValveTypePosition As Integer
        Dim ValveStringPosition As Integer
        Dim ScenarioPipeCount As Integer
        Dim ParentPipeCount As Integer
		
		'Define the version identifier (Version 2.0 and upwards only)------------
		
		If ScenarioAppNum < 0 Then ScenarioDataVer = JctTypeVerNum
        If ScenarioAppNum < 0 Then ParentDataVer = JctTypeVerNum
		'-----------------------------------------------------------------------
		
        NextHitOK = False
        BuildJctTypeScenarioData = ""

        'Scenario name
        For i = 1 To 9
            ' Fields are read from the scenario and parent strings in lockstep, and each read
            ' moves IPos or ParentPos on by one field, so the order of calls here must match the
            ' field order of both strings; adding or dropping a read shifts every later field.
            GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), NewVal, ScenarioPipeCount, True)
            GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), ParentVal, ParentPipeCount, True)
            If i = 9 Then
                'we must set  the remaining part of the scenario data equal to that of the parent
                SetCounterFieldInfo(ActionType, 1, ValveTypePosition, IPos, ScenarioString, ValveStringPosition, ParentPos, ParentString, SepType, NewVal, ParentVal, ScenarioPipeCount, DefaultDataToUse, 0)
                If NextHitOK = True Then
                    'Parent data has been moved to this slot; therefore, set the scenario pointer to zero;
                    'i.e., use the parent data
                    ScenarioPipeCount = 0
                    NewVal = "0"
                End If
            ElseIf i = 3 Then
                ' A zero in field 3, taken from the scenario or, when the scenario value is empty,
                ' from the parent, sets NextHitOK so that field 9 falls back to the parent data.
                If Len(NewVal) > 0 Then
                    If CInteger(NewVal, False) = 0 Then NextHitOK = True
                ElseIf Len(ParentVal) > 0 Then 
                    If CInteger(ParentVal, False) = 0 Then NextHitOK = True
                End If
            Else
                ' Ordinary fields pass no default, so only the counter field at i = 9 hands a
                ' counter value to CompareDataString.
                DefaultDataToUse = 0
            End If
            'Set data source and new value
            CompareDataString(ActionType, BuildJctTypeScenarioData, NewVal, ParentVal, DataSource, JctTypeDataSource, ScenarioPipeCount, ParentPipeCount, DefaultDataToUse)
            If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(i, ScenarioName)
            End If
        Next

        SlotNumber = 2110
        CompareVariableDataString(ActionType, 1, SlotNumber, 1, BuildJctTypeScenarioData, ValveTypePosition, IPos, ScenarioString, ValveStringPosition, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DefaultDataToUse, NextHitOK, -999)
        ' Cleared here so the zero test at field 12 starts fresh and does not inherit the result
        ' from field 3.
        NextHitOK = False

        For i = 11 To 22
            GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), NewVal, ScenarioPipeCount, True)
            GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), ParentVal, ParentPipeCount, True)
            ' A zero in field 12 makes fields 13 to 16 fall back to the parent: any scenario value
            ' is replaced with "0" or "None" and its scenario pipe count is cleared.
            If i = 12 Then
                If Len(NewVal) > 0 Then
                    If CInteger(NewVal, False) = 0 Then NextHitOK = True
                ElseIf Len(ParentVal) > 0 Then 
                    If CInteger(ParentVal, False) = 0 Then NextHitOK = True
                End If
            ElseIf i = 13 And NextHitOK Then
                If Len(NewVal) > 0 Then
                    ScenarioPipeCount = 0
                    NewVal = "0"
                End If
            ElseIf i = 14 And NextHitOK Then
                If Len(NewVal) > 0 Then
                    ScenarioPipeCount = 0
                    NewVal = "None"
                End If
            ElseIf i = 15 And NextHitOK Then
                If Len(NewVal) > 0 Then
                    ScenarioPipeCount = 0
                    NewVal = "0"
                End If
            ElseIf i = 16 And NextHitOK Then
                If Len(NewVal) > 0 Then
                    ScenarioPipeCount = 0
                    NewVal = "None"
                End If
            End If
            'Set data source and new value
            CompareDataString(ActionType, BuildJctTypeScenarioData, NewVal, ParentVal, DataSource, JctTypeDataSource, ScenarioPipeCount, ParentPipeCount, 0)
            If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(i, ScenarioName)
            End If
        Next

        'Transient data scenario properties
        'Remote sensing toggle, use initial setpoint, Remote setpoint high & low, remote sensing type,
        '   DCS lookup string
        '# repeat gates
		SlotNumber = 23
        ' The raw data block sets DataSource itself, so the origin test below reflects that whole
        ' block rather than a single field.
        BuildJctTypeScenarioData = BuildJctTypeScenarioData & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
		If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
			SetDataOrigin(SlotNumber, ScenarioName)
		End If

        ' In print mode fields 24 to 27 are neither read nor written, so IPos and ParentPos are
        ' not moved past them; the same holds for the later print-mode skips.
        If ActionType <> actionTypeEnum.ActionPrintScenario Then
            For i = 24 To 25
                GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), NewVal, ScenarioPipeCount, True)
                GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), ParentVal, ParentPipeCount, True)
                If i = 25 Then
                    SetCounterFieldInfo(ActionType, 1, ValveTypePosition, IPos, ScenarioString, ValveStringPosition, ParentPos, ParentString, SepType, NewVal, ParentVal, ScenarioPipeCount, DefaultDataToUse, 0)
                Else 'Pipes needed counter
                    DefaultDataToUse = 0
                End If
                'Set data source and new value
                CompareDataString(ActionType, BuildJctTypeScenarioData, NewVal, ParentVal, DataSource, JctTypeDataSource, ScenarioPipeCount, ParentPipeCount, DefaultDataToUse)
                If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(i, ScenarioName)
                End If
            Next
            ' The fixed variable data that follows the counter at field 25 is merged here, before
            ' field 27 is read.
            SlotNumber = 2126
            CompareVariableDataString(ActionType, 1, SlotNumber, 1, BuildJctTypeScenarioData, ValveTypePosition, IPos, ScenarioString, ValveStringPosition, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DefaultDataToUse, False, -999)
            For i = 27 To 27
                GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), NewVal, ScenarioPipeCount, True)
                GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), ParentVal, ParentPipeCount, True)
                CompareDataString(ActionType, BuildJctTypeScenarioData, NewVal, ParentVal, DataSource, JctTypeDataSource, ScenarioPipeCount, ParentPipeCount, 0)
                If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(i, ScenarioName)
                End If
            Next
        End If

        For i = 28 To 31
            GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), NewVal, ScenarioPipeCount, True)
            GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), ParentVal, ParentPipeCount, True)
            CompareDataString(ActionType, BuildJctTypeScenarioData, NewVal, ParentVal, DataSource, JctTypeDataSource, ScenarioPipeCount, ParentPipeCount, 0)
            If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(i, ScenarioName)
            End If
        Next

        'Transient data scenario properties
        'Remote sensing toggle, use initial setpoint, Remote setpoint high & low, remote sensing type,
        '   DCS lookup string
        '
        'Yes we want to enter this data in transient mode
		If ActionType <> actionTypeEnum.ActionPrintScenario Then
		    ' These fields and the two raw data blocks after them are skipped in print mode, so
		    ' neither string position moves past them.
		    For i = 32 To 33
                GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), NewVal, ScenarioPipeCount, True)
                GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), ParentVal, ParentPipeCount, True)
                CompareDataString(ActionType, BuildJctTypeScenarioData, NewVal, ParentVal, DataSource, JctTypeDataSource, ScenarioPipeCount, ParentPipeCount, 0)
                If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(i, ScenarioName)
                End If
            Next

            SlotNumber = 34
            BuildJctTypeScenarioData = BuildJctTypeScenarioData & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(SlotNumber, ScenarioName)
            End If
            SlotNumber = 35
            BuildJctTypeScenarioData = BuildJctTypeScenarioData & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(SlotNumber, ScenarioName)
            End If
        End If

        'Remaining transient data scenario properties
        For i = 36 To 38
            GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), NewVal, ScenarioPipeCount, True)
            GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), ParentVal, ParentPipeCount, True)
            CompareDataString(ActionType, BuildJctTypeScenarioData, NewVal, ParentVal, DataSource, JctTypeDataSource, ScenarioPipeCount, ParentPipeCount, 0)
            If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(i, ScenarioName)
            End If
        Next

        'User loss value & Cv only if in closed loss mode and (crack or back pressure defined or
        'remote sensing defined) and valve type is either type 1 (crack pressure solveable) or
        'type 2 (back pressure solveable)
        For i = 39 To 47
            GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), NewVal, ScenarioPipeCount, True)
            GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), ParentVal, ParentPipeCount, True)
            CompareDataString(ActionType, BuildJctTypeScenarioData, NewVal, ParentVal, DataSource, JctTypeDataSource, ScenarioPipeCount, ParentPipeCount, 0)
            If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(i, ScenarioName)
            End If
        Next

        'Yes means want to input user-defined setpoint and reseat pressures +
        '	loss value and/or Cv
        '
        'User Loss value and Cv only if in closed loss mode and (crack or back pressure defined or
        'remote sensing defined) and valve type is either type 1 (crack pressure solveable) or
        'type 2 (back pressure solveable)

		If ActionType <> actionTypeEnum.ActionPrintScenario Then
		    For i = 48 To 50
                GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), NewVal, ScenarioPipeCount, True)
                GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), ParentVal, ParentPipeCount, True)
                CompareDataString(ActionType, BuildJctTypeScenarioData, NewVal, ParentVal, DataSource, JctTypeDataSource, ScenarioPipeCount, ParentPipeCount, 0)
                If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(i, ScenarioName)
                End If
            Next
        End If

        For i = 51 To 53
            GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), NewVal, ScenarioPipeCount, True)
            ' Field 53 is a counter of type 4, and the variable data block written after this loop
            ' uses the same counter type.
            GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), ParentVal, ParentPipeCount, True)
			If i = 53 Then
				SetCounterFieldInfo(ActionType, 4, ValveTypePosition, IPos, ScenarioString, ValveStringPosition, ParentPos, ParentString, SepType, NewVal, ParentVal, ScenarioPipeCount, DefaultDataToUse, 0)
			Else
                DefaultDataToUse = 0
			End If
			CompareDataString(ActionType, BuildJctTypeScenarioData, NewVal, ParentVal, DataSource, JctTypeDataSource, ScenarioPipeCount, ParentPipeCount, DefaultDataToUse)
			If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(i, ScenarioName)
			End If
        Next
		
        SlotNumber = 2154
        CompareVariableDataString(ActionType, 1, SlotNumber, 4, BuildJctTypeScenarioData, ValveTypePosition, IPos, ScenarioString, ValveStringPosition, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DefaultDataToUse, False, -999)
		
        'Cv vs % open data but must be in transient and bypass mode now
		If ActionType <> actionTypeEnum.ActionPrintScenario Then
		    For i = 55 To 60
                GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), NewVal, ScenarioPipeCount, True)
                GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), ParentVal, ParentPipeCount, True)
                CompareDataString(ActionType, BuildJctTypeScenarioData, NewVal, ParentVal, DataSource, JctTypeDataSource, ScenarioPipeCount, ParentPipeCount, 0)
                If ActionType = actionTypeEnum.ActionAddScenario And DataSource = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(i, ScenarioName)
                End If
            Next
        End If

	End Function
	
	Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
		If EXE_Mode Then On Error Resume Next
		Exit Sub
		
	End Sub
	
	Private Sub Class_Initialize_Renamed()

		JctTypeName = JunctionTypeText(JunctionTypeEnum.ReliefValveJct)
		' A relief valve junction connects at most two pipes and has no minor dimension
		' parameters.
		mvarMaxNumPipes = 2
		mvarNumMDParameters = 0
		' BuildJctTypeScenarioData uses this value as the data version when no application number
		' is given.
		JctTypeVerNum = 8
	End Sub
	Public Sub New()
		MyBase.New()
		' All defaults are set through Class_Initialize_Renamed so that construction runs the same
		' setup every time.
		Class_Initialize_Renamed()
		
	End Sub
End Class
