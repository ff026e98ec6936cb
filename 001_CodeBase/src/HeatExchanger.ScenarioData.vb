' Merges a heat exchanger junction's scenario data string with its parent scenario's string, field
' by field, and keeps the model-dependent parameter list and raw data references for the junction
' type. BuildJctTypeScenarioData reads both strings together through GetStringData and hands each
' pair to CompareDataString along with the running result. When ActionType is 4 and the scenario's
' own value was chosen, it records the scenario name through SetDataOrigin into mvarDataOrigin.
' Two counter fields decide what CompareVariableDataString takes next, and field 2 decides whether
' the tube fields are present. New sets JctTypeVerNum, which the merge assumes for data with no
' application number.
Option Strict Off
Option Explicit On

Imports GlobalDeclarations
Imports CommonDeclarations
Imports CodeBase.CommonNumbers
Imports CodeBase.CommonStrings
Imports System.ComponentModel

Partial Friend Class HeatExchanger
	
	Private mvarTransientData(1) As RawDataSet ' 0=specific heat; 1=loss coeff
	Private mvarRepeatTransient(1) As Integer

	' variables from global actions
	Private mvarEventParameter(1) As Integer
	Private mvarEventOperator(1) As Integer
	Private mvarEventValue(1) As Single
	Private mvarEventValueUnits(1) As String
	Private mvarEventFirstLocation(1) As Integer
	Private mvarEventFirstObject(1) As Integer
	Private mvarEventSecondLocation(1) As Integer
	Private mvarEventSecondObject(1) As Integer
	'  locations in global actions list
	Private mvarEventFirstObjectIndex(1) As Integer
	Private mvarEventSecondObjectIndex(1) As Integer
	' variables for data source origin
	Private mvarDataOrigin(29) As String
	Private mvarDataOriginDisplay(21) As String

	''' <summary>
	''' Builds the option map on the first read and returns that same dictionary on every later
	''' read, so a caller that edits it changes what later reads see. It holds two entries keyed by
	''' SpecCondEnum.
	''' </summary>
	Public ReadOnly Property SpecialConditionOptions As Dictionary(Of SpecCondEnum, String)
		Get
			If mvarSpecialConditionOptions Is Nothing Then
				mvarSpecialConditionOptions = New Dictionary(Of SpecCondEnum, String)
				mvarSpecialConditionOptions.Add(SpecCondEnum.SPECIAL_NONE,		"None")
				mvarSpecialConditionOptions.Add(SpecCondEnum.SPECIAL_OPEN,		"No Heat Transfer")
			End If
			Return mvarSpecialConditionOptions
		End Get
	End Property

	''' <summary>
	''' Reads the scenario and parent strings together, one separated field per GetStringData call,
	''' with IPos and ParentPos advanced ByRef, so the caller's positions end just past this
	''' junction type's data. Reads must stay in stored field order, since adding or dropping a read
	''' on either string shifts every later field. Some field groups are skipped when ActionType is
	''' 3, and only ActionType 4 records data origins. With EXE_Mode set, errors are skipped and the
	''' partly built string is returned.
	''' </summary>
	Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

		Dim JctData As String
		Dim ParentData As String
		Dim JctStartPos As Integer
		Dim JctEndPos As Integer
		Dim n2 As Integer
		Dim NumToRead As Integer
		Dim ScenarioDataSource As datasourceEnum

		Dim ItemCount As Integer
		Dim SubStart As Integer
		Dim SubEnd As Integer
		Dim LoopCnt As Integer
		Dim CounterSet As Boolean

		If EXE_Mode Then On Error Resume Next

		BuildJctTypeScenarioData = ""
		' all old data files are point doublet versions
		If ScenarioAppNum < 0 Then ScenarioDataVer = JctTypeVerNum : ParentDataVer = JctTypeVerNum

		' CounterSet marks that field 3 was zero, so the count read at field 9 must be written out
		' as zero.
		CounterSet = False
		For LoopCnt = 1 To 9
			GetStringData(ScenarioString, IPos, SepType, JctData, SubEnd, True)
			GetStringData(ParentString, ParentPos, SepType, ParentData, SubStart, True)
			' Field 9 is the counter field. SetCounterFieldInfo receives JctStartPos, JctEndPos
			' and NumToRead ByRef, and the same variables then go to CompareVariableDataString
			' after the loop.
			If LoopCnt = 9 Then
				SetCounterFieldInfo(ActionType, 1, JctStartPos, IPos, ScenarioString, JctEndPos, ParentPos, ParentString, SepType, JctData, ParentData, SubEnd, NumToRead, 0)
				' Both assignments belong to the If: when field 3 was zero, the count goes out as
				' "0" with SubEnd 0, whatever count is stored.
				If CounterSet Then SubEnd = 0 : JctData = "0"
			Else
				If LoopCnt = 3 Then
					' The scenario's field 3 decides when it is present, and the parent's is
					' looked at only when the scenario's is empty. Example: scenario "" and parent
					' "0" sets CounterSet, while scenario "1" and parent "0" does not.
					If Not String.IsNullOrEmpty(JctData) Then
						If CInteger(JctData, False) = 0 Then
							' objects disabled - option disabled
							If ScenarioAppNum = 6 And ScenarioDataVer = 0 Then
								' For application 6 data at version 0, a zero here is rewritten to
								' 1, so the counter is kept rather than zeroed. ScenarioDataVer is
								' forced only when ScenarioAppNum is negative, so here it is the
								' caller's value.
								JctData = ToSTR(1)
							Else
								CounterSet = True
							End If
						End If
					Else
						If Not String.IsNullOrEmpty(ParentData) Then
							If CInteger(ParentData, False) = 0 Then
								CounterSet = True
							End If
						End If
					End If
				Else
					' Fields other than 3 and 9 pass a zero read count to CompareDataString.
					NumToRead = 0
					' Field 2 is the loss type; the tube fields 31 to 47 are stored only for type
					' 4. The scenario's value counts when given, else the parent's.
					If LoopCnt = 2 Then ItemCount = CInteger(If(Not String.IsNullOrEmpty(JctData), JctData, ParentData), False)
				End If
			End If
			' CompareDataString gets the running result ByRef and sets ScenarioDataSource, which
			' the next line tests to decide whether this field's origin is recorded.
			Call CompareDataString(ActionType, BuildJctTypeScenarioData, JctData, ParentData, ScenarioDataSource, JctTypeDataSource, SubEnd, SubStart, NumToRead)
			If ActionType = 4 And ScenarioDataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(LoopCnt, ScenarioName)
		Next LoopCnt
		n2 = 1510
		' Takes the variable-length data that follows field 9 from both strings, using the
		' CounterSet and NumToRead left by the loop above, so it must come straight after that
		' loop.
		CompareVariableDataString(ActionType, 1, n2, 1, BuildJctTypeScenarioData, JctStartPos, IPos, ScenarioString, JctEndPos, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, NumToRead, CounterSet, -999)

		' pick up common code data
		For LoopCnt = 11 To 27
			GetStringData(ScenarioString, IPos, SepType, JctData, SubEnd, True)
			GetStringData(ParentString, ParentPos, SepType, ParentData, SubStart, True)
			Call CompareDataString(ActionType, BuildJctTypeScenarioData, JctData, ParentData, ScenarioDataSource, JctTypeDataSource, SubEnd, SubStart, 0)
			If ActionType = 4 And ScenarioDataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(LoopCnt, ScenarioName)
		Next LoopCnt
	
		' most data
		n2 = 28
		' Field 28 is a raw data block merged by ScenarioMgr. IPos and ParentPos go ByRef, so the
		' reads that follow continue after whatever it consumes, and its whole text counts as one
		' origin slot.
		JctData = ComponentData.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioDataSource, JctTypeDataSource, ScenarioName)
		BuildJctTypeScenarioData = BuildJctTypeScenarioData & JctData
		If ActionType = 4 And ScenarioDataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(n2, ScenarioName)
	
		' Fields 29 and 30, field 56, fields 61 to 81 and the blocks at 82 and 83 are neither read
		' nor written for ActionType 3, so both strings must lack them in that case for positions
		' to line up.
		If ActionType <> 3 Then
			For LoopCnt = 29 To 30
				GetStringData(ScenarioString, IPos, SepType, JctData, SubEnd, True)
				GetStringData(ParentString, ParentPos, SepType, ParentData, SubStart, True)
				Call CompareDataString(ActionType, BuildJctTypeScenarioData, JctData, ParentData, ScenarioDataSource, JctTypeDataSource, SubEnd, SubStart, 0)
				If ActionType = 4 And ScenarioDataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(LoopCnt, ScenarioName)
			Next LoopCnt
		End If
		' Example: scenario field 2 empty and parent "4" gives ItemCount 4, so the 17 fields 31 to
		' 47 are read. Scenario "2" with parent "4" gives 2, and they are skipped on both strings.
		If ItemCount = 4 Then
			For LoopCnt = 31 To 47
				GetStringData(ScenarioString, IPos, SepType, JctData, SubEnd, True)
				GetStringData(ParentString, ParentPos, SepType, ParentData, SubStart, True)
				Call CompareDataString(ActionType, BuildJctTypeScenarioData, JctData, ParentData, ScenarioDataSource, JctTypeDataSource, SubEnd, SubStart, 0)
				If ActionType = 4 And ScenarioDataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(LoopCnt, ScenarioName)
			Next LoopCnt
		End If
	
		' The second counted list follows the first pattern: field 50 being zero sets CounterSet
		' and field 54 is the count, but here there is no application 6 exception.
		CounterSet = False
		For LoopCnt = 48 To 54
			GetStringData(ScenarioString, IPos, SepType, JctData, SubEnd, True)
			GetStringData(ParentString, ParentPos, SepType, ParentData, SubStart, True)
			If LoopCnt = 54 Then
				SetCounterFieldInfo(ActionType, 1, JctStartPos, IPos, ScenarioString, JctEndPos, ParentPos, ParentString, SepType, JctData, ParentData, SubEnd, NumToRead, 0)
				If CounterSet Then SubEnd = 0 : JctData = "0"
			Else
				If LoopCnt = 50 Then
					If Not String.IsNullOrEmpty(JctData) Then
						If CInteger(JctData, False) = 0 Then CounterSet = True
					Else
						If Not String.IsNullOrEmpty(ParentData) Then
							If CInteger(ParentData, False) = 0 Then CounterSet = True
						End If
					End If
				Else
					NumToRead = 0
				End If
			End If
			Call CompareDataString(ActionType, BuildJctTypeScenarioData, JctData, ParentData, ScenarioDataSource, JctTypeDataSource, SubEnd, SubStart, 0)
			If ActionType = 4 And ScenarioDataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(LoopCnt, ScenarioName)
		Next LoopCnt
		n2 = 1555
		CompareVariableDataString(ActionType, 1, n2, 1, BuildJctTypeScenarioData, JctStartPos, IPos, ScenarioString, JctEndPos, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, NumToRead, CounterSet, -999)

		' pick up new conditional data
		If ActionType <> 3 Then
			For LoopCnt = 56 To 56
				' Field 56 exists only from data version 2. Older strings are not read at all, so
				' their position stays put, and that side gets an empty value with SubEnd or
				' SubStart 1. Example: ScenarioDataVer 1 and ParentDataVer 8 leave IPos unchanged
				' and read only the parent's field.
				If ScenarioDataVer >= 2 Then
					GetStringData(ScenarioString, IPos, SepType, JctData, SubEnd, True)
				Else
					SubEnd = 1 : JctData = ""
				End If
				If ParentDataVer >= 2 Then
					GetStringData(ParentString, ParentPos, SepType, ParentData, SubStart, True)
				Else
					SubStart = 1 : ParentData = ""
				End If
				Call CompareDataString(ActionType, BuildJctTypeScenarioData, JctData, ParentData, ScenarioDataSource, JctTypeDataSource, SubEnd, SubStart, 0)
				If ActionType = 4 And ScenarioDataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(LoopCnt, ScenarioName)
			Next LoopCnt
		End If

		For LoopCnt = 57 To 60
			GetStringData(ScenarioString, IPos, SepType, JctData, SubEnd, True)
			GetStringData(ParentString, ParentPos, SepType, ParentData, SubStart, True)
			Call CompareDataString(ActionType, BuildJctTypeScenarioData, JctData, ParentData, ScenarioDataSource, JctTypeDataSource, SubEnd, SubStart, 0)
			If ActionType = 4 And ScenarioDataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(LoopCnt, ScenarioName)
		Next LoopCnt

		If ActionType <> 3 Then
			For LoopCnt = 61 To 81
				GetStringData(ScenarioString, IPos, SepType, JctData, SubEnd, True)
				GetStringData(ParentString, ParentPos, SepType, ParentData, SubStart, True)
				Call CompareDataString(ActionType, BuildJctTypeScenarioData, JctData, ParentData, ScenarioDataSource, JctTypeDataSource, SubEnd, SubStart, 0)
				If ActionType = 4 And ScenarioDataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(LoopCnt, ScenarioName)
			Next LoopCnt
		End If
	
		If ActionType <> 3 Then
			' most data
			n2 = 82
			JctData = ComponentData.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioDataSource, JctTypeDataSource, ScenarioName)
			BuildJctTypeScenarioData = BuildJctTypeScenarioData & JctData
			If ActionType = 4 And ScenarioDataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(n2, ScenarioName)
		End If

		If ActionType <> 3 Then
			' most data
			n2 = 83
			JctData = ComponentData.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenarioDataSource, JctTypeDataSource, ScenarioName)
			BuildJctTypeScenarioData = BuildJctTypeScenarioData & JctData
			If ActionType = 4 And ScenarioDataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(n2, ScenarioName)
		End If
	End Function
	
	''' <summary>
	''' Maps a merged field number to the mvarDataOrigin entry naming the scenario it came from.
	''' Several fields share an entry; for example, 25, 26 and 27 all write entry 15, and raw data
	''' block 28 writes 17. Numbers not listed, such as 7 or any above 40, change nothing.
	''' </summary>
	Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
		If EXE_Mode Then On Error Resume Next
		Select Case SlotNumber
			Case 1
				mvarDataOrigin(6) = ScenarioName
			' Field 24 shares entry 2 with field 2.
			Case 2, 24
				mvarDataOrigin(2) = ScenarioName
			Case 3 To 6
				mvarDataOrigin(4) = ScenarioName
			Case 8 To 10
				mvarDataOrigin(5) = ScenarioName
			Case 11, 12
				mvarDataOrigin(7) = ScenarioName
			Case 13, 14
				mvarDataOrigin(9) = ScenarioName
			Case 15, 16
				mvarDataOrigin(10) = ScenarioName
			Case 17, 18
				mvarDataOrigin(11) = ScenarioName
			Case 19, 20
				mvarDataOrigin(12) = ScenarioName
			Case 21, 22
				mvarDataOrigin(13) = ScenarioName
			Case 23
				mvarDataOrigin(14) = ScenarioName
			Case 25, 26, 27
				mvarDataOrigin(15) = ScenarioName
			Case 28
				mvarDataOrigin(17) = ScenarioName
			Case 29
				mvarDataOrigin(16) = ScenarioName
			Case 30
				mvarDataOrigin(18) = ScenarioName

			Case 31
				mvarDataOrigin(27) = ScenarioName
			Case 32
				mvarDataOrigin(28) = ScenarioName
			Case 33 To 40
				mvarDataOrigin(29) = ScenarioName
		End Select
	End Sub

	''' <summary>
	''' JctTypeVerNum 8 is the version BuildJctTypeScenarioData assumes for both strings when no
	''' application number is given, which is at least 2, so field 56 is then read.
	''' </summary>
	Private Sub Class_Initialize_Renamed() ' was class_initialize
		JctTypeName = ComponentData.JunctionTypeText(JunctionType.JCT_HEATEXCH)
		mvarMaxNumPipes = 2
		mvarNumMDParameters = 0
		JctTypeVerNum = 8
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	''' <summary>
	''' Builds mvarMDParameters from index 1: NumBefore entries copied from CommonArray, then six
	''' heat exchanger list IDs, then NumAfter more entries from CommonArray. Example: NumBefore 3
	''' and NumAfter 2 give 11 entries, where 4 to 9 hold 101, 106, 102, 103, 104, 105 and 10 and 11
	''' hold CommonArray(4) and CommonArray(5). CommonArray must reach index NumBefore + NumAfter.
	''' </summary>
	Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer) ' model dependent data
		Dim BeginPosition As Integer
		Dim i As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		' BeginPosition must match the number of IDs written below. Changing one without the other
		' leaves a gap or overwrites an entry.
		BeginPosition = 6
		
		mvarNumMDParameters = NumBefore + BeginPosition + NumAfter
		ReDim mvarMDParameters(mvarNumMDParameters)
		
		For i = 1 To NumBefore
			mvarMDParameters(i) = CommonArray(i)
		Next i
		mvarMDParameters(NumBefore + 1) = jctheatexchlistItems.jctheatexchSpecialCondition
		mvarMDParameters(NumBefore + 2) = jctheatexchlistItems.jctheatexchHexType
		mvarMDParameters(NumBefore + 3) = jctheatexchlistItems.jctheatexchLossType
		mvarMDParameters(NumBefore + 4) = jctheatexchlistItems.jctheatexchLossValue
		mvarMDParameters(NumBefore + 5) = jctheatexchlistItems.jctheatexchCurveParams
		mvarMDParameters(NumBefore + 6) = jctheatexchlistItems.jctheatexchLossConstants
		For i = 1 To NumAfter
			mvarMDParameters(NumBefore + BeginPosition + i) = CommonArray(NumBefore + i)
		Next i
	End Sub

	''' <summary>
	''' Leaves a two-element array with the count at zero, rather than no array.
	''' </summary>
	Public Sub ClearAllJctTypeMDParams()
		If EXE_Mode Then On Error Resume Next
		mvarNumMDParameters = 0
		ReDim mvarMDParameters(1)
	End Sub

	''' <summary>
	''' Returns the old parameter number as it is, with no renumbering for this junction type.
	''' </summary>
	Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
		Dim n2 As Integer

		n2 = OldI4Param
		ConvertI4MDParam = OldI4Param
	End Function
	Private Sub Class_Terminate_Renamed() ' was class_terminate
		mvarMDStore = Nothing
		mvarHexTubeObj = Nothing
	End Sub
	''' <summary>
	''' Fit types 1 and 2 register RawDataKey for this junction in the current scenario, and any
	''' other fit type unregisters it. RawDataKey is ByRef, so the caller's key becomes "None" when
	''' the reference is removed or when AddRawDataReference returns 0.
	''' </summary>
	Public Sub UpdateHeatRateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)
		' update the raw data references
		Dim IndexEnd As Integer

		If EXE_Mode Then On Error Resume Next
		If Not EmptyString(RawDataKey) Then
			If HeatRateCurveFitType = 1 Then
				IndexEnd = ComponentData.RawDataManager.AddRawDataReference(RawDataKey, JctNumber, ComponentData.ScenarioMgr.CurrentNumber, rawdatatypeEnum.junctionType)
				If IndexEnd = 0 Then RawDataKey = "None"
			ElseIf HeatRateCurveFitType = 2 Then 
				IndexEnd = ComponentData.RawDataManager.AddRawDataReference(RawDataKey, JctNumber, ComponentData.ScenarioMgr.CurrentNumber, rawdatatypeEnum.junctionType)
				If IndexEnd = 0 Then RawDataKey = "None"
			Else
				ComponentData.RawDataManager.RemoveRawDataReference(RawDataKey, JctNumber, ComponentData.ScenarioMgr.CurrentNumber)
				RawDataKey = "None"
			End If
		End If
	End Sub
	''' <summary>
	''' List item IDs run from 101 to 140. SetMDDefaults places six of them in the parameter list in
	''' its own order, not in this numeric order.
	''' </summary>
	Private Enum jctheatexchlistItems
		jctheatexchSpecialCondition = 101
		jctheatexchLossType = 102
		jctheatexchLossValue = 103
		jctheatexchCurveParams = 104
		jctheatexchLossConstants = 105
		jctheatexchHexType = 106
		jctheatexchHeatRate = 107
		jctheatexchExitTemp = 108
		jctheatexchSecondFlow = 109
		jctheatexchSecondSpecHeat = 110
		jctheatexchSecondTemp = 111
		jctheatexchSecondArea = 112
		jctheatexchSecondConvCoeff = 113
		jctheatexchDesignFactorHeatTransfer = 114
		jctheatexchBaseArea = 115
		jctheatexchOptFlag = 116
		jctheatexchlistLossMultipliers = 117
		jctheatexchCostDBDesc = 118
		jctheatexchTubeType = 119
		jctheatexchTubeRoughness = 120
		jctheatexchTubeScaleFactor = 121
		jctheatexchTubeTotalNum = 122
		jctheatexchTubeNumPasses = 123
		jctheatexchTubePctBlocked = 124
		jctheatexchTubeLength = 125
		jctheatexchTubeAddLoss = 126
		jctheatexchTempRise = 127
		jctheatexchEnthRise = 128
		jctheatexchHeatCurveParams = 129
		jctheatexchThermalLink = 130
		jctheatexchNumThermSections = 131
		jctheatexchRefDensity = 132
		jctheatexchlistFirstTransientData = 133
		jctheatexchlistSecondTransientData = 134
		jctheatexchlistPctValues = 135
		jctheatexchlistTransientSpecialCondition = 136
		jctheatexchlistRepeatTransient = 137
		jctheatexchlistAbsoluteTime = 138
		jctheatexchlistFirstEvent = 139
		jctheatexchlistSecondEvent = 140
	End Enum
End Class
