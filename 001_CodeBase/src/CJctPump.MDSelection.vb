Partial Friend Class CJctPump

    ' The complexity level (GlobalMod.ComplexityLevel) from which the engineering lists are
    ' shortened.
    Private Enum eComplexity
        cpxEngineer = ComplexityLevels.COMPLEXITY_GOLD
    End Enum

    ' Errors trapped in the pump's routines: reported with the module's HandleError when
    ' ShowMessage is set, only written to the log otherwise.
    Private Sub HandleError(ByVal ShowMessage As Boolean, ByVal ProcName As String, Optional ByVal ClassName As String = "CJctPump")
        If ShowMessage Then
            COMMON.HandleError(ProcName, ClassName)
        Else
            CommonFiles.WriteLog()
        End If
    End Sub


	' Master-default parameter numbers of the compressor and fan data.
	Private Enum eModeDia
	    cpSpecCond = 101
	    cpType = 102
	    cpQDesign = 103
	    cpCurConfig = 104
	    cpCompSet = 105
	    cpCurvConst = 106
	    cpEffConst = 107
	    cpAddedHeadSource = 108
	    cpRunout = 109
	    cpSpeed = 110
	    cpControlFlangePressure = 111
	    cpPressureControlType = 112
	    cpCompProcess = 113
	    cpNEffic = 114
	    cpUserCH = 115
	    cpUserCQ = 116
	    cpUserCE = 117
	    cpFirstTransientCompExists = 118
	    cpSecondTransientCompExists = 119
	    cpTransientIsAbsolute = 120
	    cpTransientCompSpecCond = 121
	    cpTransRepeat = 122
	    cpTransientStart = 123
	    cpTransFirstEvent = 124
	    cpTransSecondEvent = 125
	    cpSizingLevel = 126
	    cpConstraints = 127
	    cpMinimumSpeed = 128
	    cpPipingGroup = 129
	    cpPORSettings = 130
	    cpAORSettings = 131
	End Enum


#Region "Member Variables"

#End Region


	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	'''''''''''''''''''''''' MODAL DIALOGS ''''''''''''''''''''''''
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

	Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer)

	'''   PURPOSE: Build list box of compressor parameters
	'''  ARGUMENTS: list box, insert line number

		Dim i As Integer

		' Errors are trapped and passed to HandleError only in EXE_Mode; otherwise they propagate
		' to the caller.
		If EXE_Mode Then On Error GoTo ErrHandler
		With LocalList
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Special Condition", eModeDia.cpSpecCond)
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Comp./Fan Type", eModeDia.cpType)
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Design Flow", eModeDia.cpQDesign)
			' Current Configuration is listed only below engineer complexity.
			If ComplexityLevel < eComplexity.cpxEngineer Then
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Current Configuration", eModeDia.cpCurConfig)
			End If
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Curve Fit Parameters", eModeDia.cpCompSet)
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Comp./Fan Curve Constants", eModeDia.cpCurvConst)
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Efficiency Curve Constants", eModeDia.cpEffConst)
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Added Pressure Type", eModeDia.cpAddedHeadSource)
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Runout Flow", eModeDia.cpRunout)
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Speed", eModeDia.cpSpeed)
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Control Discharge", eModeDia.cpControlFlangePressure)
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Compressor/Fan Control Type", eModeDia.cpPressureControlType)
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Compression Process", eModeDia.cpCompProcess)
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Nominal Efficiency", eModeDia.cpNEffic)
			If SSLEnabled Then
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "User CH", eModeDia.cpUserCH)
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "User CQ", eModeDia.cpUserCQ)
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "User CE", eModeDia.cpUserCE)
			End If
			If ShowTransientFeatures Then
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "First Transient Data Exists", eModeDia.cpFirstTransientCompExists) 'ONLY FOR TRANSIENTS
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Second Transient Data Exists", eModeDia.cpSecondTransientCompExists) 'ONLY FOR TRANSIENTS
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Absolute Transient Data", eModeDia.cpTransientIsAbsolute) 'ONLY FOR TRANSIENTS
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Transient Special Condition", eModeDia.cpTransientCompSpecCond) 'ONLY FOR TRANSIENTS
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Repeat Transient", eModeDia.cpTransRepeat) 'ONLY FOR TRANSIENTS
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Transient Start", eModeDia.cpTransientStart) 'ONLY FOR TRANSIENTS
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "First Event", eModeDia.cpTransFirstEvent) 'ONLY FOR TRANSIENTS
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Second Event", eModeDia.cpTransSecondEvent) 'ONLY FOR TRANSIENTS
			End If
			If IsAutomatedSizingUsedAny() Then
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Sizing Level", eModeDia.cpSizingLevel) 'ONLY FOR AUTOMATED SIZING
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Constraint List", eModeDia.cpConstraints)
			End If
			If EnableMisaVoFeatures Then
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Minimim Speed", eModeDia.cpMinimumSpeed)
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Piping Group", eModeDia.cpPipingGroup)
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "POR Settings", eModeDia.cpPORSettings)
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "AOR Settings", eModeDia.cpAORSettings)
			End If
			.BindEnd()
		End With ' LocalList

		'Setup LocalList for list selection
		With LocalList
			' This pass runs after every insert, so each listed parameter already stored for this
			' element is shown ticked.
			For i = 0 To .AFTList.Count - 1
				If MDParamIndex(LocalList.AFTList(i).Value) > 0 Then .SetItemChecked(i, True)
			Next i
		End With ' LocalList

		' Keeps the normal path from falling into ErrHandler.
		Exit Sub

	ErrHandler:
		HandleError(True, "FillJctTypeMDSelection")
	End Sub

	Public Function MDParamIndex(ByRef Param As Integer) As Integer

	' find this parameter inside the pump object list
	' 0 means not found
		Dim i As Integer

		If EXE_Mode Then On Error GoTo ErrHandler

		MDParamIndex = 0
		' Slot 0 is never used, so 0 can mean not found. With no stored parameters the loop is
		' skipped and 0 is returned.
		For i = 1 To mvarNumMDParameters
			If mvarMDParameters(i) = Param Then
				MDParamIndex = i
				Exit Function
			End If
		Next i

		Exit Function

	ErrHandler:
		HandleError(True, "MDParamIndex")
	End Function

	Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)

	'''   PURPOSE: Set the selection (add/remove) for Modal dialog parameter
	'''  ARGUMENTS: parameter ID, new value

		Dim i As Integer
		Dim k As Integer

		If EXE_Mode Then On Error GoTo ErrHandler

		' find this parameter inside the pump object list
		'   returns index of found item or 0
		k = MDParamIndex(Param)

		' if it needs to be added AND we cant find it
		If Selected And (k = 0) Then

			' increase array size and store new parameter
			mvarNumMDParameters = mvarNumMDParameters + 1
			' The upper bound always equals the count, so the new parameter goes in the last slot.
			' The k = 0 test keeps a parameter from being stored twice.
			ReDim Preserve mvarMDParameters(mvarNumMDParameters)
			mvarMDParameters(mvarNumMDParameters) = Param

			' if it needs to be removed AND we found it
		ElseIf Not Selected And (k > 0) Then

			' start shift of all the array by one starting at param so it is overwritten
			For i = k + 1 To mvarNumMDParameters
				' Each later entry moves down one slot over the removed one. For example,
				' [_,7,3,9] with 3 removed (k = 2) becomes [_,7,9,9], and the shrink below drops
				' the last 9.
				mvarMDParameters(i - 1) = mvarMDParameters(i)
			Next i

			' decrease array size
			mvarNumMDParameters = mvarNumMDParameters - 1
			' When the last parameter is removed, the array keeps only the unused slot 0.
			ReDim Preserve mvarMDParameters(mvarNumMDParameters)

		End If

		Exit Sub

	ErrHandler:
		HandleError(True, "SetJctTypeMDParam")
	End Sub

	''''''''''''''''''''''''''''''''''''''''''''''''''''
	'''''''''''''' PUMP CONFIGURATION FUNCTIONS ''''''''''''
	'Except properties handled by data type CPumpConfiguration
	''''''''''''''''''''''''''''''''''''''''''''''''''''

	Public Sub AddPumpConfig()

	'''   PURPOSE: Increase size of configuration array (accomate new row entry)

		If EXE_Mode Then On Error GoTo ErrHandler

		' Configurations are 1-based. The new one takes index mvarNumConfigs, and earlier entries
		' are kept by Preserve.
		mvarNumConfigs = mvarNumConfigs + 1
		ReDim Preserve mvarPumpConfig(mvarNumConfigs)
		mvarPumpConfig(mvarNumConfigs) = New CPumpConfiguration
		Exit Sub

	ErrHandler:
		HandleError(True, "AddPumpConfig", "CJctPump")
	End Sub

	''''''''''''''''''''''''''''''''''''''''''''''''''''
	'''''''''''''' PUMP SEAL DRAG FUNCTIONS ''''''''''''
	''''''''''''''''''''''''''''''''''''''''''''''''''''

	Public Sub AddSealDrag(ByRef DragName As String, ByRef DragValue As Single, ByRef DragUnits As String)

	'''   PURPOSE: Put a new Seal Drag into the array
	'''  ARGUMENTS: next seal drag name, value, and units

		If EXE_Mode Then On Error GoTo ErrHandler

	' Increment drag array size
		NumSealDrags = NumSealDrags + 1
		' When the count was 0, the three arrays are created fresh without Preserve, so any
		' earlier contents are dropped.
		If NumSealDrags = 1 Then
			ReDim mvarSealDragName(NumSealDrags)
			ReDim mvarSealDrag(NumSealDrags)
			ReDim mvarSealDragUnits(NumSealDrags)
		Else
			ReDim Preserve mvarSealDragName(NumSealDrags)
			ReDim Preserve mvarSealDrag(NumSealDrags)
			ReDim Preserve mvarSealDragUnits(NumSealDrags)
		End If

		' The name, value and units arrays are parallel and share one index per seal drag.
		mvarSealDragName(NumSealDrags) = DragName
		mvarSealDrag(NumSealDrags) = DragValue
		mvarSealDragUnits(NumSealDrags) = DragUnits

		Exit Sub

	ErrHandler:
		HandleError(True, "AddSealDrag", "CJctPump")

	End Sub

	Public Function GetCustomHeader() As String

	'''   PURPOSE: To get the Header String for main windows
	'''     INPUT: none
	'''    OUTPUT: Header String

		GetCustomHeader = "[Compressor/Fan List]"

	End Function


End Class ' CJctPump
