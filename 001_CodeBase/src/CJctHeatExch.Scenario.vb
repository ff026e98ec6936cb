Partial Friend Class CJctHeatExch

	''' <summary>
	''' Values run on from 101 (LossType 102, LossValue 103, CurveParams 104, LossConstants 105,
	''' HexType 106 and so on), and these are the codes of the Global Edit list's rows (their
	''' RowData); the Model Data list stores PI's. Inserting a member renumbers every later code.
	''' </summary>
	Private Enum jctheatexchlistItems
		jctheatexchSpecialCondition = 101
		jctheatexchLossType
		jctheatexchLossValue
		jctheatexchCurveParams
		jctheatexchLossConstants
		jctheatexchHexType
		jctheatexchHeatRate
		jctheatexchExitTemp
		jctheatexchSecondFlow
		jctheatexchSecondSpecHeat
		jctheatexchSecondTemp
		jctheatexchSecondArea
		jctheatexchSecondConvCoeff
		jctheatexchDesignFactorHeatTransfer
		jctheatexchBaseArea
		jctheatexchOptFlag
		jctheatexchlistLossMultipliers
		jctheatexchCostDBDesc
		jctheatexchTubeType
		jctheatexchTubeRoughness
		jctheatexchTubeScaleFactor
		jctheatexchTubeTotalNum
		jctheatexchTubeNumPasses
		jctheatexchTubePctBlocked
		jctheatexchTubeLength
		jctheatexchTubeAddLoss
		jctheatexchTempRise
		jctheatexchEnthRise
		jctheatexchHeatCurveParams
		jctheatexchThermalLink
		jctheatexchNumThermSections
        jctheatexchRefDensity
	End Enum
	
	'modeling directive store object
	Public JctTypeName As String
	Public JctTypeVerNum As Integer
	Private mvarMaxNumPipes As Integer
	''' <summary>
	''' One slot per data-origin group holds the scenario name that supplied that group; it is
	''' filled by SetDataOrigin.
	''' </summary>
	Private mvarDataOrigin(29) As String
	Private mvarDataOriginDisplay(21) As String
	'UPGRADE_NOTE: Object mvarHexTubeObj may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
	
	''' <summary>
	''' Reads the scenario and parent strings field by field in one fixed order, advancing IPos and
	''' ParentPos together. Each pair goes through CompareDataString into the returned selection
	''' string. Any change to the field order or count must match the stored string layout, or every
	''' later field shifts.
	''' </summary>
	Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = - 1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
		
		' In EXE mode a failing read does not stop the merge; execution goes on with whatever
		' values the variables already hold.
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		Dim ParentField As Integer
		Dim ScenarioField As Integer
		Dim FieldDataSource As datasourceEnum
		Dim Index As Integer
		Dim VarFieldPos As Integer
		Dim ScenarioValue As String
		Dim ParentValue As String
		Dim SelectionString As String
		Dim MdCounter As Integer
		
		Dim CounterMismatch As Boolean
		Dim NumMds As Integer
		Dim LossDataVer As Integer
		SelectionString = ""
		
		' A negative app number (the default) means no version was given, so both strings are read
		' at the current layout version and the version-gated field below is always read.
		If ScenarioAppNum < 0 Then
			ScenarioDataVer = JctTypeVerNum
			ParentDataVer = JctTypeVerNum
		End If
		
		CounterMismatch = False
		
        With Me
            For i = 1 To 9
                'i = 1: scenario version #; comp
                'i = 2: ref to jct
                'i = 3: number of records
                'i = 4 - 9: program item data codes (FORTRAN: HEADR(1-6))
                GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ScenarioField, True)
                GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentField, True)
                If i = 9 Then
                    SetCounterFieldInfo(ActionType, 1, MdCounter, IPos, ScenarioString, VarFieldPos, ParentPos, ParentString, SepType, ScenarioValue, ParentValue, ScenarioField, NumMds, 0)

                    ' CounterMismatch was set while reading field 3, so the record-count check
                    ' must stay ahead of this counter in the loop; a zero count forces the counter
                    ' to 0.
                    If CounterMismatch = True Then
                        'reset value to 0 if there was a mismatch in counter values
                        ScenarioField = 0
                        ScenarioValue = "0"
                    End If
                    'count # records
                ElseIf i = 3 Then 
                    'check validity of number of records
                    If Len(ScenarioValue) > 0 Then
                        If CInteger(ScenarioValue, False) = 0 Then
                            ' A zero record count from app 6 at data version 0 is read as one
                            ' record rather than flagged as a mismatch.
                            If ScenarioAppNum = 6 And ScenarioDataVer = 0 Then
                                ScenarioValue = ToSTR(1)
                            Else
                                CounterMismatch = True
                            End If
                        End If
                    ElseIf Len(ParentValue) > 0 Then 
                        If CInteger(ParentValue, False) = 0 Then
                            CounterMismatch = True
                        End If
                    End If
                Else
                    ' Only the counter field passes a nonzero NumMds to CompareDataString, since
                    ' it is zeroed on fields 1, 2 and 4 to 8.
                    NumMds = 0
                    ' Field 2 is the loss type; the tube fields 31 to 47 are stored only for type
                    ' 4. The scenario's value counts when given, else the parent's.
                    If i = 2 Then LossDataVer = CInteger(If(Len(ScenarioValue) > 0, ScenarioValue, ParentValue), False)
                End If
                CompareDataString(ActionType, SelectionString, ScenarioValue, ParentValue, FieldDataSource, JctTypeDataSource, ScenarioField, ParentField, NumMds)
                ' Origins are only recorded for ActionType 4, and only when the scenario value
                ' won.
                If ActionType = 4 And FieldDataSource = datasourceEnum.datasourceScenario Then
                    'set the data origin array member for this counter
                    SetDataOrigin(i, ScenarioName)
                End If
            Next i
            
            'variable data
            Index = 1510
            ' This consumes the variable-length block sized by MdCounter from field 9, so it must
            ' follow the header loop and use the same CounterMismatch.
            CompareVariableDataString(ActionType, 1, Index, 1, SelectionString, MdCounter, IPos, ScenarioString, VarFieldPos, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, NumMds, CounterMismatch, -999)
            
            'i = 11: hex type Q
            'i = 12 - 17: end program item header codes (FORTRAN: HEADR(1-6))
            'i = 18: input format code
            'i = 19: spare
            'i = 20 - 21:save variables
            'i = 22: error flag
            'i = 23: condition code
            'i = 24 - 26: from/to temps H/Q
            'i = 27: spare
            
            For i = 11 To 27
                GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ScenarioField, True)
                GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentField, True)
                CompareDataString(ActionType, SelectionString, ScenarioValue, ParentValue, FieldDataSource, JctTypeDataSource, ScenarioField, ParentField, 0)
                If ActionType = 4 And FieldDataSource = datasourceEnum.datasourceScenario Then
                    'set the data origin array member for this counter
                    SetDataOrigin(i, ScenarioName)
                End If
            Next i
            
            'variable data count
            Index = 28
            ' The raw-data block is parsed elsewhere, and its origin is recorded under slot 28.
            ScenarioValue = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, FieldDataSource, JctTypeDataSource, ScenarioName)
            SelectionString = SelectionString & ScenarioValue
            If ActionType = 4 And FieldDataSource = datasourceEnum.datasourceScenario Then
                'set the data origin array member for this counter
                SetDataOrigin(Index, ScenarioName)
            End If
            
            'variable data ptr fields
            'i = 29: hex tube parameters
            If ActionType <> 3 Then
                For i = 29 To 30
                    ' Get the scenario and parent string information
                    GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ScenarioField, True)
                    GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentField, True)
                    CompareDataString(ActionType, SelectionString, ScenarioValue, ParentValue, FieldDataSource, JctTypeDataSource, ScenarioField, ParentField, 0)
                    If ActionType = 4 And FieldDataSource = datasourceEnum.datasourceScenario Then
                        'set the data origin array member for this counter
                        SetDataOrigin(i, ScenarioName)
                    End If
                Next i
            End If
            
            'i = 31: loss type (obsolete), loss value, curve params, loss constants, loss mults
            If LossDataVer = 4 Then
                For i = 31 To 47
                    ' Get the scenario and parent string information
                    GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ScenarioField, True)
                    GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentField, True)
                    CompareDataString(ActionType, SelectionString, ScenarioValue, ParentValue, FieldDataSource, JctTypeDataSource, ScenarioField, ParentField, 0)
                    If ActionType = 4 And FieldDataSource = datasourceEnum.datasourceScenario Then
                        'set the data origin array member for this counter
                        SetDataOrigin(i, ScenarioName)
                    End If
                Next i
            End If
            
            ' Cleared so a header mismatch does not zero the tube counter; only the check at field
            ' 50 may set it for this block.
            CounterMismatch = False
            'hx cost db indexes, tube type index, # flow passes
            For i = 48 To 54
                GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ScenarioField, True)
                GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentField, True)
                If i = 54 Then
                    'get the tube index counters
                    SetCounterFieldInfo(ActionType, 1, MdCounter, IPos, ScenarioString, VarFieldPos, ParentPos, ParentString, SepType, ScenarioValue, ParentValue, ScenarioField, NumMds, 0)

                    If CounterMismatch = True Then
                        'reset value to 0 if there was a mismatch in counter values
                        ScenarioField = 0
                        ScenarioValue = "0"
                    End If
                ElseIf i = 50 Then 
                    'check validity of tube counter
                    If Len(ScenarioValue) > 0 Then
                        If CInteger(ScenarioValue, False) = 0 Then
                            ' Field 50 is checked here and the result is used at field 54, so 50
                            ' must be read before 54.
                            CounterMismatch = True
                        End If
                    ElseIf Len(ParentValue) > 0 Then 
                        If CInteger(ParentValue, False) = 0 Then
                            CounterMismatch = True
                        End If
                    End If
                Else
                    NumMds = 0
                End If
                CompareDataString(ActionType, SelectionString, ScenarioValue, ParentValue, FieldDataSource, JctTypeDataSource, ScenarioField, ParentField, 0)
                If ActionType = 4 And FieldDataSource = datasourceEnum.datasourceScenario Then
                    'set the data origin array member for this counter
                    SetDataOrigin(i, ScenarioName)
                End If
            Next i
            
            'variable data counter
            Index = 1555
            ' Second variable block, sized by the tube counter from field 54.
            CompareVariableDataString(ActionType, 1, Index, 1, SelectionString, MdCounter, IPos, ScenarioString, VarFieldPos, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, NumMds, CounterMismatch, -999)
            
            If ActionType <> 3 Then
                For i = 56 To 56
                    ' Data older than version 2 lacks field 56, so the cursor is not advanced and
                    ' an empty value is compared instead.
                    If ScenarioDataVer >= 2 Then
                        GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ScenarioField, True)
                    Else
                        ScenarioField = 1
                        ScenarioValue = ""
                    End If
                    If ParentDataVer >= 2 Then
                        GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentField, True)
                    Else
                        ParentField = 1
                        ParentValue = ""
                    End If

                    CompareDataString(ActionType, SelectionString, ScenarioValue, ParentValue, FieldDataSource, JctTypeDataSource, ScenarioField, ParentField, 0)
                    If ActionType = 4 And FieldDataSource = datasourceEnum.datasourceScenario Then
                        'set the data origin array member for this counter
                        SetDataOrigin(i, ScenarioName)
                    End If
                Next i
            End If
            
            
            For i = 57 To 60
                GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ScenarioField, True)
                GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentField, True)
                CompareDataString(ActionType, SelectionString, ScenarioValue, ParentValue, FieldDataSource, JctTypeDataSource, ScenarioField, ParentField, 0)
                If ActionType = 4 And FieldDataSource = datasourceEnum.datasourceScenario Then
                    'set the data origin array member for this counter
                    SetDataOrigin(i, ScenarioName)
                End If
            Next i
            
            BuildJctTypeScenarioData = SelectionString
            
        End With
        Exit Function
		
	End Function
    ''' <summary>
    ''' Maps a field slot to a data-origin group. Several slots share a group, so the last scenario
    ''' written wins. Slots with no case, such as 7 or 41 and above, change nothing.
    ''' </summary>
    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        If EXE_Mode Then On Error Resume Next

        With Me
            Select Case SlotNumber
                Case 1			'cost db desc
                    .mvarDataOrigin(6) = ScenarioName
                Case 2, 24
                    .mvarDataOrigin(2) = ScenarioName
                Case 3 To 6		'dp for heat xfr, uvaluen1, N2 and N3
                    .mvarDataOrigin(4) = ScenarioName
                Case 8 To 10	'Ha, Hb, N2
                    .mvarDataOrigin(5) = ScenarioName
                Case 11, 12		'blockage
                    .mvarDataOrigin(7) = ScenarioName
                Case 13, 14		'outlet area
                    .mvarDataOrigin(9) = ScenarioName
                Case 15, 16		'conv coeff
                    .mvarDataOrigin(10) = ScenarioName
                Case 17, 18		'hex type, tube type
                    .mvarDataOrigin(11) = ScenarioName
                Case 19, 20		'tube roughness, scale factor
                    .mvarDataOrigin(12) = ScenarioName
                Case 21, 22		'tube number, passes
                    .mvarDataOrigin(13) = ScenarioName
                Case 23			'tube length
                    .mvarDataOrigin(14) = ScenarioName
                Case 25 To 27   'Qrough, qsmooth and diffarea
                    .mvarDataOrigin(15) = ScenarioName
                Case 28		'variable layer count
                    .mvarDataOrigin(17) = ScenarioName
                Case 29		'hex tube
                    .mvarDataOrigin(16) = ScenarioName
                Case 30		'heat curve
                    .mvarDataOrigin(18) = ScenarioName
                Case 31     'user def layer
                    .mvarDataOrigin(27) = ScenarioName
                Case 32     'thermal mass
                    .mvarDataOrigin(28) = ScenarioName
                Case 33 To 40		'add'l layer data
                    .mvarDataOrigin(29) = ScenarioName
            End Select
        End With
    End Sub
    Private Sub Class_Initialize_Renamed()

        ' The maximum number of pipes is 2 for this junction type.
        JctTypeName = JunctionTypeText(15)
        mvarMaxNumPipes = 2
        mvarNumMDParameters = 0
        ' Also used as both data versions when no app number is given to BuildJctTypeScenarioData.
        JctTypeVerNum = 8
    End Sub
	
	Public Sub New()
        MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	''' <summary>
	''' Lays out parameters as NumBefore common codes, then the five heat exchanger codes (the Model
	''' Data Control's), then NumAfter common codes, using indices from 1. For example, NumBefore 3
	''' and NumAfter 2 give 10 entries: the exchanger codes land at 4 to 8, and CommonArray(4 to 5)
	''' moves to 9 to 10.
	''' CommonArray must hold NumBefore + NumAfter entries from index 1.
	''' </summary>
	Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		Dim NumNew As Integer
		
		NumNew = 5
		
		With Me
			.mvarNumMDParameters = NumBefore + NumNew + NumAfter
			ReDim .mvarMDParameters(.mvarNumMDParameters)
			'load the existing parameters before the jct type params
			For i = 1 To NumBefore
				.mvarMDParameters(i) = CommonArray(i)
			Next i
			.mvarMDParameters(NumBefore + 1) = PI.JunctionHeatExType_MDI
			.mvarMDParameters(NumBefore + 2) = PI.JunctionHeatLossModel_MDI
			.mvarMDParameters(NumBefore + 3) = PI.JunctionHeatLoss_MDI
			.mvarMDParameters(NumBefore + 4) = PI.JunctionHeatLossInd_MDI
			.mvarMDParameters(NumBefore + 5) = PI.JunctionHeatLossConst_MDI
			
			'load the existing parameters AFTER the jct type params
			For i = 1 To NumAfter
				.mvarMDParameters(NumBefore + NumNew + i) = CommonArray(NumBefore + i)
			Next i
		End With
		
	End Sub
	
	Public Sub ClearAllJctTypeMDParams()
		If EXE_Mode Then On Error Resume Next
		
		With Me
			.mvarNumMDParameters = 0
			' The count is 0 even though the array keeps two elements, so callers must go by
			' mvarNumMDParameters and not by the array bounds.
			ReDim .mvarMDParameters(1)
		End With
		
	End Sub
	
	''' <summary>
	''' Every old parameter code is returned unchanged.
	''' </summary>
	Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
		
		With Me
			Select Case OldI4Param
				'no case necessary, just convert in original location
				Case Else
					ConvertI4MDParam = OldI4Param
			End Select
		End With
	End Function
	
	Private Sub Class_Terminate_Renamed()
		'UPGRADE_NOTE: Object mvarMDStore may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		mvarMDStore = Nothing
		'UPGRADE_NOTE: Object mvarHexTubeObj may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		mvarHexTubeObj = Nothing
	End Sub
	
	''' <summary>
	''' Fit types 1 and 2 register a reference for the current scenario, and a zero return turns the
	''' key into "None". Any other fit type removes the reference and sets "None". An empty key is
	''' left untouched. The key is passed ByRef, so the caller sees the change.
	''' </summary>
	Public Sub UpdateHeatRateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)
		If EXE_Mode Then On Error Resume Next
		
		Dim RetVal As Integer
		
		If EmptyString(RawDataKey) = False Then
			If HeatRateCurveFitType = 1 Then
                RetVal = RawDataManager.AddRawDataReference(RawDataKey, JctNumber, ScenarioMgr.CurrentNumber, 1)
				If RetVal = 0 Then
					RawDataKey = "None"
				End If
				
			ElseIf HeatRateCurveFitType = 2 Then 
                RetVal = RawDataManager.AddRawDataReference(RawDataKey, JctNumber, ScenarioMgr.CurrentNumber, 1)
				If RetVal = 0 Then
					RawDataKey = "None"
				End If
			Else
                RawDataManager.RemoveRawDataReference(RawDataKey, JctNumber, ScenarioMgr.CurrentNumber)
				RawDataKey = "None"
			End If
		End If
	End Sub
	
End Class
