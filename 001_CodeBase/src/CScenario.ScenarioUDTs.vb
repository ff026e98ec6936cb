' Builds a scenario's effective settings in layers: program defaults, then INI preferences, then
' each ancestor's stored settings, and optionally this scenario's own entries. BuildScenarioUDTs
' fills the mvarParent* fields with defaults and walks the Parent path one name at a time. For
' each ancestor found, it calls the Build* routines, which overwrite only the values that ancestor
' supplies. When the current scenario is included, each Scenario* field starts from its parent
' result and then takes this scenario's own values. BuildOutputDataAndJctDeltas reads through the
' shared read module, so it sends the scenario's data there before any lookup.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class CScenario
	Public Parent As String 'Name of Parent scenario
		
	Public FullPath As String 'Full path to this scenario (file name and directory)
	
	''' <summary>
	''' Each mvarParent* field holds the settings built from defaults and all ancestors. Its
	''' Scenario* partner is filled from it and then gets this scenario's own values.
	''' </summary>
	Private mvarParentSysProps As COMPDATA.SystemProperties
	Private mvarParentSolutionCtrl As COMPDATA.SolutionInfo
	Private mvarScenarioSolutionCtrl As COMPDATA.SolutionInfo
    Private mvarParentOutputData As COMPDATA.OutputStyle
    Private ScenarioOutputData As COMPDATA.OutputStyle
    Private mvarParentTransientControlData As COMPDATA.TransientControlStyle
    Private ScenarioTransientControlData As COMPDATA.TransientControlStyle
	Private mvarParentCostSettings As Optimization.CostInfoType
	Private ScenarioCostSettings As Optimization.CostInfoType
	Private mvarParentOptCtrl As Optimization.OptimizationInfo
	Private ScenarioOptCtrl As Optimization.OptimizationInfo
	Private mvarParentGSCCtrl As Optimization.OptimizationInfo
	Private ScenarioGSCCtrl As Optimization.OptimizationInfo
	Private mvarParentGSCVariables As CDynArray
	Private mvarParentGSCGoals As CDynArray
	
	''' <summary>
	''' Each delta count pairs with an array used from index 1 to the count. Index 0 is left unused.
	''' </summary>
	Private NumParentJctDeltas As Integer
    Private ParentJctDeltas() As COMPDATA.JctDeltaType
    Private NumScenarioJctDeltas As Integer
    Private ScenarioJctDeltas() As COMPDATA.JctDeltaType

    Private mvarParentVRData As GRAPHICS.VisualPrefInfo
    Private ScenarioVRData As GRAPHICS.VisualPrefInfo

    ''' <summary>
    ''' The connection counts follow the same rule as the delta arrays: objects sit at indexes 1 to
    ''' the count.
    ''' </summary>
    Private mvarNumParentDBConnects As Integer
    Private mvarParentDBObjs() As CDatabaseObject
    Private mvarNumScenarioDBConnects As Integer
    Private ScenarioDBObjs() As CDatabaseObject
	
    Private ScenarioBackgroundPicturePath As String
    Private mvarParentBackgroundPicturePath As String
	
	Private ScenarioCostCalcMode As Integer
	
	''' <summary>
	''' Fills the ByRef output settings and junction deltas for one scenario. Index 0 means this
	''' instance; any other index means that scenario in ScenarioMgr. If 'Num Jct Deltas' is absent,
	''' NumDeltas and DeltaArray keep the values passed in, so deltas inherited from a parent
	''' survive.
	''' </summary>
	Private Sub BuildOutputDataAndJctDeltas(ByRef ScenarioIndex As Integer, ByRef LocalOutputUDT As COMPDATA.OutputStyle, ByRef NumDeltas As Integer, ByRef DeltaArray() As COMPDATA.JctDeltaType, ByRef ErrLocation As String)
		
		' Errors are ignored only in EXE mode. Otherwise they propagate to the caller.
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Dim ErrFound As Integer = 0
		Dim TempStr As String
		Dim ErrNumber As Integer
		Dim NumReadFrom As Integer = 0
		
		ErrLocation = ""

		Dim I As Integer
		Dim NumEntries As Integer
		Dim TempArray() As Integer
		Dim StringArray() As String

        If ScenarioIndex = 0 Then
            SendDataToReadMod(1)
        Else
            COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(1)
        End If

        IOFiles.BuildOutputData(ScenarioIndex, LocalOutputUDT, ErrLocation)
		
		NumReadFrom = 0
		
		GetInputLine("Num Jct Deltas", NumReadFrom, TempStr, ErrLocation)
        If NumReadFrom = 0 And ErrFound Then Exit Sub
		
		If NumReadFrom > 0 Then
			NumDeltas = CommonNumbers.CInteger(TempStr, False)
			
			If NumDeltas > 0 Then
				' ReDim without Preserve drops any inherited deltas, so a scenario that states a
				' count replaces the parent's whole list. For a count of 3, the arrays get indexes
				' 0 to 3 and entries 1 to 3 are filled. If one of the keys below is missing, that
				' field stays at its default in every entry.
				ReDim DeltaArray(NumDeltas)
				
				ReDim TempArray(NumDeltas)
				ReDim StringArray(NumDeltas)
		
				GetInputLine("Jct Delta Type", NumReadFrom, TempStr, ErrLocation)
                If NumReadFrom = 0 And ErrFound Then Exit Sub
				
				If NumReadFrom > 0 Then
					NumEntries = NumDeltas
					ErrLocation = "Jct Delta Type"
					GetIntArray(TempStr, 1, NumEntries, TempArray, ErrNumber, ErrLocation, False)
                    ' A parse failure returns at once, leaving the later fields of the new entries
                    ' unfilled.
                    If ErrNumber > 0 Then Exit Sub
					
					For I = 1 To NumDeltas
						DeltaArray(I).DeltaType = TempArray(I)
					Next I
				End If
				
				GetInputLine("Jct Delta Units", NumReadFrom, TempStr, ErrLocation)
                If NumReadFrom = 0 And ErrFound Then Exit Sub
				
				If NumReadFrom > 0 Then
					NumEntries = NumDeltas
					ErrLocation = "Jct Delta Units"
					GetStringArray(TempStr, 1, NumEntries, StringArray, ErrNumber, ErrLocation)
                    If ErrNumber > 0 Then Exit Sub
					
					For I = 1 To NumDeltas
						DeltaArray(I).JctDeltaUnits = StringArray(I)
					Next I
				End If
				
				GetInputLine("Jct Delta Upstream", NumReadFrom, TempStr, ErrLocation)
                If NumReadFrom = 0 And ErrFound Then Exit Sub
				
				If NumReadFrom > 0 Then
					NumEntries = NumDeltas
					ErrLocation = "Jct Delta Upstream"
					GetIntArray(TempStr, 1, NumEntries, TempArray, ErrNumber, ErrLocation, False)
                    If ErrNumber > 0 Then Exit Sub
					
					For I = 1 To NumDeltas
						DeltaArray(I).UpJct = TempArray(I)
					Next I
				End If
				
				GetInputLine("Jct Delta Downstream", NumReadFrom, TempStr, ErrLocation)
                If NumReadFrom = 0 And ErrFound Then Exit Sub
				
				If NumReadFrom > 0 Then
					NumEntries = NumDeltas
					ErrLocation = "Jct Delta Downstream"
					GetIntArray(TempStr, 1, NumEntries, TempArray, ErrNumber, ErrLocation, False)
                    If ErrNumber > 0 Then Exit Sub
					
					For I = 1 To NumDeltas
						DeltaArray(I).DownJct = TempArray(I)
					Next I
				End If
			End If
		End If

	End Sub
	''' <summary>
	''' Each call rebuilds everything from scratch, because every parent field is reset to defaults
	''' before any ancestor is applied.
	''' </summary>
	Public Sub BuildScenarioUDTs(ByRef IncludeCurrentScenario As Boolean)
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Dim ErrNumber As Integer
		Dim ErrLocation As String
		Dim ReadFrom As Integer = 1
		Dim I, ScenarioIndex As Integer
		Dim TempStr, CurrParent As String
        Dim CurrVal As Integer = 5

        COMPDATA.LoadSysDataDefaults(mvarParentSysProps)
        COMPDATA.LoadSolutionCtrlPrefDefaults(mvarParentSolutionCtrl)
        COMPDATA.LoadTransientControlDefaults(mvarParentTransientControlData)
		
		Call IOFiles.Read_INI_OutputPref(0, mvarParentOutputData)
		
		SetJctDeltaDefaults()
		
		Call mvarParentVRData.Initialize()
		Call ResetVRSettings(mvarParentVRData)

		Call mvarParentOptCtrl.Initialize()
		Call LoadOptControlDefaults(mvarParentOptCtrl, False, False, False)
		Call mvarParentGSCCtrl.Initialize()
		' The GSC control uses the same default loader as the optimization control, with different
		' flags.
		Call LoadOptControlDefaults(mvarParentGSCCtrl, True, False, True)
		
		Call mvarParentCostSettings.Initialize()
		Call LoadCostSettingsDefaults(mvarParentCostSettings)
		
		' INI preferences override the defaults before any ancestor is read, giving the order
		' defaults, then INI, then ancestors from first to last.
		Call IOFiles.Read_INI_SolutionPreferences(mvarParentSolutionCtrl)
		Call IOFiles.Read_INI_AdvancedSolutionParameters(mvarParentSolutionCtrl)
        Call IOFiles.Read_INI_TransientControlPreferences(mvarParentTransientControlData)
		Call IOFiles.Read_INI_GSCPreferences(mvarParentGSCCtrl)

        ' Takes the first name from the Parent path. ReadFrom and CurrVal carry the parse position
        ' between calls, and ErrNumber becomes nonzero when no further name can be taken.
        GetStringData(Parent, ReadFrom, CurrVal, TempStr, ErrNumber, True)

        CurrParent = TempStr
		' CurrParent grows by one name each pass. For a two-level Parent, the lookups are the
		' first name, then the first name plus separator plus second name. Later ancestors
		' overwrite earlier ones, and the loop stops at the first path that is not a known
		' scenario (index 0).
		Do While ErrNumber = 0
            ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(CurrParent)
            If ScenarioIndex = 0 Then Exit Do

            Call BuildSysProps_Arrow(ScenarioIndex, mvarParentSysProps, ErrLocation)
			Call BuildSettings(ScenarioIndex, mvarParentSolutionCtrl, ErrLocation)
            Call BuildTransientControlData(ScenarioIndex, mvarParentTransientControlData, ErrLocation)
            Call BuildGSCCtrl(ScenarioIndex, mvarParentGSCCtrl, mvarParentGSCVariables, mvarParentGSCGoals, ErrLocation)
			Call BuildOptCtrl(ScenarioIndex, mvarParentOptCtrl, ErrLocation)
			Call BuildCostSettings(ScenarioIndex, mvarParentCostSettings, ErrLocation)
			Call XferOptCostInfo()
            ' Report parameter availability is recomputed after each ancestor, from the cost
            ' settings built up to that point.
            Call SetCostReportParamAvailibility(ScenarioCostCalcMode, CommonNumbers.CInteger(CStr(mvarParentCostSettings.CostDataType), False), mvarParentCostSettings.CostType(1))

			Call BuildOutputDataAndJctDeltas(ScenarioIndex, mvarParentOutputData, NumParentJctDeltas, ParentJctDeltas, ErrLocation)
			
			Call BuildVRControl(ScenarioIndex, mvarParentVRData, ErrLocation)
			
			Call BuildDBConnects(ScenarioIndex, mvarNumParentDBConnects, mvarParentDBObjs, ErrLocation)
			
            GetStringData(Parent, ReadFrom, CurrVal, TempStr, ErrNumber, True)

			CurrParent = CurrParent & COMPDATA.ScenarioMgr.ScenarioPathSeparator & TempStr
        Loop

		If IncludeCurrentScenario Then
            ' This looked-up index is used only for the output data and junction deltas. The other
            ' Build* calls below pass 0 to read this instance.
            ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath)
			
            ScenarioSysProps.CopyMeFrom(mvarParentSysProps)
            Call BuildSysProps_Arrow(0, ScenarioSysProps, ErrLocation)

            ScenarioBackgroundPicturePath = mvarParentBackgroundPicturePath

			mvarScenarioSolutionCtrl = mvarParentSolutionCtrl
			Call BuildSettings(0, mvarScenarioSolutionCtrl, ErrLocation)

            ScenarioGSCCtrl.CopyMeFrom(mvarParentGSCCtrl)
            Call BuildGSCCtrl(0, ScenarioGSCCtrl, ScenarioGSCVariables, ScenarioGSCGoals, ErrLocation)

            ScenarioOptCtrl.CopyMeFrom(mvarParentOptCtrl)
			Call BuildOptCtrl(0, ScenarioOptCtrl, ErrLocation)

            ScenarioCostSettings.CopyMeFrom(mvarParentCostSettings)
            Call BuildCostSettings(0, ScenarioCostSettings, ErrLocation)
            Call SetCostReportParamAvailibility(ScenarioCostCalcMode, CommonNumbers.CInteger(CStr(ScenarioCostSettings.CostDataType), False), ScenarioCostSettings.CostType(1))

			ScenarioTransientControlData = mvarParentTransientControlData
            Call BuildTransientControlData(0, ScenarioTransientControlData, ErrLocation)

            ScenarioOutputData.CopyMeFrom(mvarParentOutputData)
			
			NumScenarioJctDeltas = NumParentJctDeltas
			
			' Copying the parent deltas first lets BuildOutputDataAndJctDeltas keep them when this
			' scenario stores no delta count.
			ReDim ScenarioJctDeltas(NumScenarioJctDeltas)
			
			For I = 1 To NumScenarioJctDeltas
				ScenarioJctDeltas(I) = ParentJctDeltas(I)
			Next I
            Call BuildOutputDataAndJctDeltas(ScenarioIndex, ScenarioOutputData, NumScenarioJctDeltas, ScenarioJctDeltas, ErrLocation)
			
			ScenarioVRData.CopyMeFrom(mvarParentVRData)
			Call BuildVRControl(0, ScenarioVRData, ErrLocation)
			
            mvarNumScenarioDBConnects = mvarNumParentDBConnects

            ' Each database object is rebuilt as a new instance from the parent's connection
            ' string. BuildDBConnects can then change scenario connections without touching the
            ' parent's objects.
            ReDim ScenarioDBObjs(mvarNumScenarioDBConnects)

            For I = 1 To mvarNumScenarioDBConnects
                TempStr = mvarParentDBObjs(I).BuildDBString
                ScenarioDBObjs(I) = New CDatabaseObject
                ScenarioDBObjs(I).ParseDBInfo(TempStr, "")
            Next I
			
            Call BuildDBConnects(0, mvarNumScenarioDBConnects, ScenarioDBObjs, ErrLocation)
		Else
			' Without the current scenario, only the GSC variable and goal lists are refreshed
			' from the parent. The other Scenario* fields keep whatever they held before.
			ScenarioGSCVariables.CopyArrayFrom(mvarParentGSCVariables)
			ScenarioGSCGoals.CopyArrayFrom(mvarParentGSCGoals)
		End If
		
	End Sub

	''' <summary>
	''' Changes the output reference in this scenario's output settings only; the parent output
	''' settings are untouched.
	''' </summary>
	Public Sub ResetOutputReference(ByRef NewReference As String)
		
		ScenarioOutputData.OutputReference = NewReference
		
	End Sub
End Class
