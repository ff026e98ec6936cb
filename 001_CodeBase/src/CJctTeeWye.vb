Option Strict Off
Option Explicit On
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
''' <summary>
''' Tee/wye data attached to a junction: type, angle, loss model, sizing level and transient K
''' handling, plus a small per-step history of flow-split values used during transient runs. When
''' EXE_Mode is set, most routines skip runtime errors instead of raising them.
''' </summary>
Friend Class CJctTeeWye

	' Flow-splitting parameters a solver step stores (ParamToSet of the flow split store).
	Private NotInheritable Class ELEMDATA
		Public Enum FlowsSplittingItems
			flowsplittingFLOW = 0
			flowsplittingK = 1
			flowsplittingPATTERN = 2
			flowsplittingDP = 3
		End Enum
	End Class

    ' Junction type numbers.
    Private Enum CompTypeEnum
        compTee = JunctionTypeEnum.TEE_AND_WYE
    End Enum

    ' Modes of the data compare: the action numbers the other junctions pass (4 records where each
    ' field came from, 3 builds the custom data only).
    Private Enum modecompareENUM
        modecompareBUILDCDBNoClobber = 4
        modecompareREAD = 3
    End Enum
	
	''' <summary>
	''' Values 0..3 map to sharp straight, rounded straight, sharp area-change and symmetrical wye
	''' in every display routine here.
	''' </summary>
	Public TYType As Integer ' see READMOD and GRAPHMOD its magic (same for straight area changes), also used for nonpipe run junction types
	Public Angle As Integer
	Public Rotation As Integer
	
	''' <summary>
	''' 2 is simple (no loss), 1 is detailed, and 0 is the Fathom 2.0 post-loss model.
	''' </summary>
	Public LossType As Integer
	Private mvarOptimizeFlag As Integer
	Public JctCostDBDesc As String
	
	Public TransKFactorCalcType As COMPDATA.TransTeeOptEnum
	Public MaxKValue As Single
	
	Private mvarNumMDParameters As Integer
	Private mvarMDParameters() As Integer
	Private mvarMDStore As CDynArray
	
	Public JctHasPipeValues As Boolean
	Public JctHasRestrictedArea As Boolean
	Public JctHasConstraints As Boolean
	Public JctHasEvents As Boolean 
	Public JctHasCostData As Boolean 
	Public JctSupportsSpecialCondition As Boolean
	Public JctSupportsTransientData As Boolean
	Public JctSupportsTransientDataInOutfile As Boolean
	Public JctSupportsReferencePressure As Boolean
	'READONLY - Does Valve indicate a flow direction
	Public JctDirectionalType As Boolean
	Public NumTransientDataTypes As Integer
	Public NumTransientOutput As Integer
	
	Public JctTypeName As String
	Public JctTypeVerNum As Integer
	Public ParentJctIndex As Integer
	
	Public NumJctTypePipes As Integer
	Private mvarMaxNumPipes As Integer
	
	Private mvarTransientSpecialCondition As Integer

	Private mvarResistance(3) As Single
	Public ResistanceDataExists As Boolean
	
	Public NumJctTypePopUpLines As Integer
	
	Private mvarNumPropDefs As Integer
	Private mvarPropDefString() As String
	Private mvarPropDefStatus() As Integer
	
	Private mvarDataOrigin(10) As String
	Private mvarDataOriginDisplay(10) As String
	
	Private Enum jctteewyelistItems
		jctteewyelistSpecialCondition = 101
		jctteewyelistType = 102
		jctteewyelistAngle = 103
		jctteewyelistRotation = 104
		jctteewyelistLossType = 105
		jctteewyelistOptFlag = 106
		jctteewyelistCostDBDesc = 107
		jctteewyelistTransKCalc = 108
	End Enum
	
	Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		
		' This function copies jct-type data into the local jct-type data objects.  Only the items
		' that are checked in the grid are copied from the source junction.
		
		CopyJctTypeDataFromGrid = False
		
		With SourceJct.JTeeWye
			For I = 0 To GEGrid.Rows - 1
				' Only checked rows are copied, matched by the list-item id held in RowData.
				If GEGrid.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked Then
					Select Case GEGrid.RowData(I)
						Case CInt(jctteewyelistItems.jctteewyelistType) : TYType = .TYType
						Case CInt(jctteewyelistItems.jctteewyelistAngle) : Angle = .Angle
						Case CInt(jctteewyelistItems.jctteewyelistLossType) : LossType = .LossType
						' The transient K option and its limit travel together, so the limit
						' always matches its option.
						Case CInt(jctteewyelistItems.jctteewyelistTransKCalc)
							TransKFactorCalcType = .TransKFactorCalcType
							MaxKValue = .MaxKValue
						Case CInt(jctteewyelistItems.jctteewyelistOptFlag) : OptimizeFlag = .OptimizeFlag
					End Select
				End If
			Next
		End With
		
	End Function
	
	Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon)
		
		' The purpose of this routine is to fill up the GE grid.
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		Dim X As String
		Dim SecOK, Row1OK As Boolean
		
		X = "Unspecified"
		
		With GEGrid
			' Rows already added by the common section are adjusted so the tee shows one elevation
			' row.
			For I = .Rows - 1 To 0 Step -1
				If .Cell(CellPropertySettings.flexcpText, I, 3) = "Inlet Elevation" Then
					.TextMatrix(I, 3) = "Elevation"
				ElseIf .Cell(CellPropertySettings.flexcpText, I, 3) = "Outlet Elevation" Then
					.RemoveItem(I)
				End If
			Next I
		End With
		
		SecOK = CommonControls.AddGEGridSection(GEGrid, "Tee/Wye Model", 0, 0)
		
		Select Case TYType
			Case 0
				Row1OK = CommonControls.AddGEGridRow(GEGrid, "Type", "Tee - Sharp, Straight Run", 0, CInt(jctteewyelistItems.jctteewyelistType), "")
			Case 1
				Row1OK = CommonControls.AddGEGridRow(GEGrid, "Type", "Tee - Rounded, Straight Run", 0, CInt(jctteewyelistItems.jctteewyelistType), "")
			Case 2
				Row1OK = CommonControls.AddGEGridRow(GEGrid, "Type", "Tee - Sharp Area Change Run", 0, CInt(jctteewyelistItems.jctteewyelistType), "")
			Case 3
				Row1OK = CommonControls.AddGEGridRow(GEGrid, "Type", "Symmetrical Wye", 0, CInt(jctteewyelistItems.jctteewyelistType), "")
		End Select
		' The angle row is shown only for a positive angle. The popup uses the same rule.
		If Angle > 0 Then Row1OK = CommonControls.AddGEGridRow(GEGrid, "Angle", CommonStrings.ToSTR(Angle) & " degrees", 0, CInt(jctteewyelistItems.jctteewyelistAngle), "")
		Select Case LossType
			Case 2
				Row1OK = CommonControls.AddGEGridRow(GEGrid, "Loss Type", "Simple (no loss)", 0, CInt(jctteewyelistItems.jctteewyelistLossType), "")
			Case 0
				Row1OK = CommonControls.AddGEGridRow(GEGrid, "Loss Type", "Fathom 2.0 (post-loss)", 0, CInt(jctteewyelistItems.jctteewyelistLossType), "")
			Case 1
				Row1OK = CommonControls.AddGEGridRow(GEGrid, "Loss Type", "Detailed", 0, CInt(jctteewyelistItems.jctteewyelistLossType), "")
		End Select
		
		SecOK = CommonControls.AddGEGridSection(GEGrid, "Optional", 0, 0)
		CType(Parent, CJctCommon).FillEditGridJctCommon(GEGrid, Parent, False)
		' The sizing section and the cost-only section are exclusive. Cost settings appear on
		' their own only when sizing is off and full cost information is shown.
		If IsAutomatedSizingUsedAny() Then
			SecOK = CommonControls.AddGEGridSection(GEGrid, "Sizing", 0, 0)
			With Me
				Select Case .OptimizeFlag
					Case COMPDATA.OptimizeType.optimizeAdjustment : Row1OK = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Automated Size", 0, CInt(jctteewyelistItems.jctteewyelistOptFlag), "")
					Case COMPDATA.OptimizeType.optimizeCostInReport, COMPDATA.OptimizeType.optimizeCostInSize
						If .OptimizeFlag = COMPDATA.OptimizeType.optimizeCostInSize Then
							Row1OK = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", 0, CInt(jctteewyelistItems.jctteewyelistOptFlag), "")
						Else
							Row1OK = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", 0, CInt(jctteewyelistItems.jctteewyelistOptFlag), "")
						End If
					Case Else : Row1OK = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "None", 0, CInt(jctteewyelistItems.jctteewyelistOptFlag), "")
				End Select
			End With
		ElseIf ShowFullCostInfo() Then 
			SecOK = CommonControls.AddGEGridSection(GEGrid, "Cost", 0, 0)
			With Me
				Select Case .OptimizeFlag
					Case COMPDATA.OptimizeType.optimizeCostInReport : Row1OK = CommonControls.AddGEGridRow(GEGrid, "Cost Report", "Included", 0, CInt(jctteewyelistItems.jctteewyelistOptFlag), "")
					Case Else : Row1OK = CommonControls.AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, CInt(jctteewyelistItems.jctteewyelistOptFlag), "")
				End Select
			End With
		End If
		
	End Function
	
	''' <summary>
	''' Only the sizing level can be changed here. An OptimizeFlag of -1 blocks the change. The new
	''' value goes through Temp and is stored only if it is none, cost-in-report or cost-in-size, so
	''' optimizeAdjustment is rejected here even though the display code knows it.
	''' </summary>
	Public Function ChangeJctSpecificParams(ByRef PrameterID As COMPDATA.ChangeParamsEnum, ByRef ChangeCode As COMPDATA.ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As COMPDATA.ChangeObjErrorEnum
		If EXE_Mode Then On Error Resume Next
		
		ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone 'default return.
		
		Dim Temp As Integer
		
		Select Case PrameterID
			Case COMPDATA.ChangeParamsEnum.prmPipeOptLevel
				If OptimizeFlag <> -1 Then
					Temp = OptimizeFlag
					ChangeIntegerValue(ChangeCode, NewIntParam, Temp, ChangeJctSpecificParams)
					If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
						Select Case Temp
							Case COMPDATA.OptimizeType.optimizeNone, COMPDATA.OptimizeType.optimizeCostInReport, COMPDATA.OptimizeType.optimizeCostInSize : OptimizeFlag = Temp
							Case Else : ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
						End Select
					End If
				Else
					ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
				End If
			Case Else
				ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrInvalidParamID
		End Select
	End Function
	
	Public Function RemoveNonCustomData(ByRef InString As String) As String
		
		If EXE_Mode Then On Error Resume Next
		
		RemoveNonCustomData = InString
		
	End Function
	
	Public Property OptimizeFlag() As Integer
		Get
			OptimizeFlag = mvarOptimizeFlag
		End Get
		Set(ByVal Value As Integer)
			
			If EXE_Mode Then On Error Resume Next
			
			mvarOptimizeFlag = Value
		End Set
	End Property
	
	Public ReadOnly Property NumMDParams() As Integer
		Get
			NumMDParams = mvarNumMDParameters
		End Get
	End Property
	
	Default Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
		Get
			'This property gets the Nth type of parameter type that gets its
			'value from a multi-dimensional array along the current pipe chain
			'
			If EXE_Mode Then On Error Resume Next
			
			MDParam = 0
			' Indices are 1-based. Anything outside 1..count returns 0.
			If Index > 0 And Index <= mvarNumMDParameters Then
				MDParam = mvarMDParameters(Index)
			End If
		End Get
	End Property
	
	
	Public Property TransientSpecialCondition() As Integer
		Get
			TransientSpecialCondition = mvarTransientSpecialCondition
		End Get
		Set(ByVal Value As Integer)
			mvarTransientSpecialCondition = Value
			' Mirrors the value onto the parent junction whenever a parent index is set, including
			' the -1 written by InitializeJctType.
			If ParentJctIndex > 0 Then
				JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
			End If
		End Set
	End Property
	
	
	''' <summary>
	''' Return convention: PrevLineNumber comes back 0 with an empty string once no further matching
	''' entry exists, so callers must stop on 0. Calling again with 0 restarts at entry 1. Example:
	''' three entries and ReturnStatus = 2 (all) with PrevLineNumber = -1 returns 3.
	''' </summary>
	Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
		
		' This routine can be called several different ways.  If the PrevLineNumber is set to
		' -2, then a request to build internalized variables occurs.  These variables include the
		' number of property definitions and an array of the property names.  Once these variables
		' are internalized, then the routine is left.  After the variables are completed, the routine
		' can be called when PrevLineNumber is 0 or more.  In this scenario, a search is conducted
		' for the NEXT STATUS line and the data is reported back via PropDefString along
		' with the PrevLineNumber variable which is set to the found line number.  This search is
		' conducted based upon the value of ReturnStatus.  If return status has a value of 0, 1, or -1,
		' then only property definitions with that value is searched for.  If the value of ReturnStatus
		' is 2, then all status can be returned.  If the routine is called with all parameters
		' the same, except the previous line incremented, then the next appropriate status line
		' is returned.  The last way that the subroutine is called is when PrevLineNumber = -1.  In
		' this case, the function returns the NUMBER of entries that has the property definition status
		' equal to ReturnStatus when ReturnStatus = 1 or 0.  In this way, the returned value
		' of PrevLineNumber can be used to ReDim statements to variable arrays.
		
		' For similar subroutines check out CPipeSimple.GetPropertyDefinedString for functional
		' purposes.  For the call structure, check out the top of this function.
		
		If EXE_Mode Then On Error Resume Next
		
		
		Dim I, J, NumDefLines As Integer
		
		' If the property that this routine is checking for is optional, then the calling routine
		' will call this subroutine with PrevLineNumber = -2 to reset the variables to their
		' initial state.  If this value is not passed down, then the calling routine could
		' update the property list when this subroutine is called.  As a result, if a second
		' call was placed for the specific property (not in the list at the start of processing),
		' the number of check summations would increase and we would get a lot of "bad" calls
		' back even though a good solution was present.  KEYWORD !!!! The calling subroutine
		' only passes the value down to be -2 before any assignment of updated junction-property
		' information to new pipe-segment information.  Therefore, this special property definition
		' status does not screw up the logic in BUILDDATA.  Check out the function PipeParamDefined
		' and other places sepcifically designed to look for this special value in the past.
		
		If PrevLineNumber = -2 Then
			' Entries are 1-based and the arrays hold indices 0..10. JctConnectionsOK appends to
			' these without resizing, so every checking pass must begin with this reset.
			mvarNumPropDefs = 0 'no props are defined
			ReDim mvarPropDefString(10)
			ReDim mvarPropDefStatus(10)
			Exit Sub
		End If
		
		
		' This section sets up the next line number to look at to make this function independent of
		' who calls it with what information.
		
		If PrevLineNumber < 0 Then
			I = 1
		Else
			I = PrevLineNumber + 1
		End If
		If I > mvarNumPropDefs Then
			PrevLineNumber = 0
			DefinedString = ""
			Exit Sub
		End If
		
		
		' Now go find the line which has the desired property status and also remember
		' that the number of lines with a certain status is also desired.
		J = 0
		For NumDefLines = I To mvarNumPropDefs
			If mvarPropDefStatus(NumDefLines) = ReturnStatus Or ReturnStatus = 2 Then
				' This line has the right status - if we are counting return the count - else
				' return this line of information.
				If PrevLineNumber < 0 Then
					J = J + 1
				Else
					If DefinitionOnly Then
						DefinedString = mvarPropDefString(NumDefLines)
					Else
						If mvarPropDefStatus(NumDefLines) = COMPDATA.PropertyDefinedEnum.pdeUndefined Then
							DefinedString = mvarPropDefString(NumDefLines) & " = Undefined"
						Else
							DefinedString = mvarPropDefString(NumDefLines) & " = Defined"
						End If
					End If
					PrevLineNumber = NumDefLines
					Exit For
				End If
			ElseIf NumDefLines = mvarNumPropDefs And PrevLineNumber >= 0 Then 
				PrevLineNumber = 0
				DefinedString = ""
			End If
		Next NumDefLines
		
		' Store the count in PrevLineNumber and null the defined sting out.
		If PrevLineNumber < 0 Then
			PrevLineNumber = J
			DefinedString = ""
		End If
		
	End Sub
	
	Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
		
		' This routine is used to reset the jct-type mulit-dimensional array to the temporary
		' settings in the local multi-dimensional array, MDStore.
		
		If EXE_Mode Then On Error Resume Next
		
		If ClearTempOnly Then
			mvarMDStore = Nothing
			Exit Sub
		End If
		
		' The store is replayed through SetJctTypeMDParam after clearing, so the saved order is
		' restored and repeated entries collapse to one.
		ClearAllJctTypeMDParams()
		Dim DataIndex As Integer
		With mvarMDStore
			For DataIndex = 1 To .NumElements
				SetJctTypeMDParam(.Element(DataIndex), True)
			Next DataIndex
		End With
		
	End Sub
	
	Public Sub MakeTempJctTypeMDSettings()
		
		' This routine is used to add new entries to the local MDStore array after the
		' MDArr has been reset.  This situation arises after a total MD array reset
		' if both MDStore and MDArr are the same variables.
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		
		' Replaces any previous snapshot instead of appending to it.
		mvarMDStore = Nothing
		mvarMDStore = New CDynArray
		' MDArray storage
		For I = 1 To mvarNumMDParameters
			mvarMDStore.AddElement(mvarMDParameters(I), -1)
		Next I
	End Sub
	
	Public Sub TransferMDSettings()
		
		' This routine is used to transfer the multi-dimensional array settings from the global
		' jct-type object to the local array
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		Dim JctObject As CJctTeeWye
		JctObject = AllJctTypeObj.JTeeWye
		
		' Update the multi-dimensional array list.
		mvarNumMDParameters = JctObject.NumMDParams
		' Slot 0 is unused, so the array is sized to the count and filled from index 1.
		ReDim mvarMDParameters(mvarNumMDParameters)
		' Finally, transfer the array starting with an index of 1.
		For I = 1 To mvarNumMDParameters
			mvarMDParameters(I) = JctObject.MDParam(I)
		Next I
		
		JctObject = Nothing
	End Sub
	
	
	Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
		
		' This fucntion puts the object data into the clipboard string.  The clipboard string
		' is then used to transfer the data to the grid in a higher-level call.  The GetGrid routine
		' pulls data from the GEGrid and puts the data into the object. This routine pulls data from
		' the object and puts the data into the clipboard string.
		'
		' This routine has to be done with SELECT CASE statements because ListNum is different than
		' the MDParam.  Therefore, this routine only fills the clip string if ListNum = MDParam(I)
		' is true.  This is done using CASEs.
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		Dim TempString As String
		
		Select Case ParamNum
			Case CInt(jctteewyelistItems.jctteewyelistType)
				Select Case TYType
					Case 0 : ClipString = ClipString & vbTab & "Sharp Straight"
					Case 1 : ClipString = ClipString & vbTab & "Round Straight"
					Case 2 : ClipString = ClipString & vbTab & "Area Change"
					Case 3 : ClipString = ClipString & vbTab & "Sym. Wye"
				End Select
			Case CInt(jctteewyelistItems.jctteewyelistLossType)
				Select Case LossType
					Case 2 : ClipString = ClipString & vbTab & "Simple (no loss)"
					Case Else : ClipString = ClipString & vbTab & "Detailed"
				End Select
			Case CInt(jctteewyelistItems.jctteewyelistAngle) :  ClipString = ClipString & vbTab & CommonStrings.ToSTR(Math.Abs(Angle))
			Case CInt(jctteewyelistItems.jctteewyelistRotation)
				TempString = ""
				For I = 1 To 3
					If I > 1 Then TempString = TempString & ", "
					TempString = TempString & CommonStrings.ToSTR(Math.Abs(ParentObj.PipeNumber(I)))
				Next I
				ClipString = ClipString & vbTab & TempString
			' Adds two fields, the option and the limit, matching the two header columns added for
			' this item in LoadJctTypeMDHeader. The limit cell stays empty unless the option is
			' transteeLimitK.
			Case CInt(jctteewyelistItems.jctteewyelistTransKCalc)
				Select Case TransKFactorCalcType
					Case COMPDATA.TransTeeOptEnum.transteeNone : ClipString = ClipString & vbTab & "Calculated" & vbTab
					Case COMPDATA.TransTeeOptEnum.transteeLimitK : ClipString = ClipString & vbTab & "Limited" & vbTab & MaxKValue.ToString
					Case COMPDATA.TransTeeOptEnum.transteeKeepSteady : ClipString = ClipString & vbTab & "Keep Steady-State" & vbTab
					Case COMPDATA.TransTeeOptEnum.transteeKFactorAvg : ClipString = ClipString & vbTab & "K-Factor Average" & vbTab
					Case COMPDATA.TransTeeOptEnum.transteeFlowAvg : ClipString = ClipString & vbTab & "Flow Average" & vbTab
				End Select
			Case CInt(jctteewyelistItems.jctteewyelistOptFlag)
				If mvarOptimizeFlag = COMPDATA.OptimizeType.optimizeAdjustment Then
					ClipString = ClipString & vbTab & "Sized"
				ElseIf mvarOptimizeFlag = COMPDATA.OptimizeType.optimizeCostInSize Then 
					ClipString = ClipString & vbTab & "Cost in Sizing"
				ElseIf mvarOptimizeFlag = COMPDATA.OptimizeType.optimizeCostInReport Then 
					ClipString = ClipString & vbTab & "Cost Report Only"
				Else
					ClipString = ClipString & vbTab & "None"
				End If
			Case CInt(jctteewyelistItems.jctteewyelistCostDBDesc) : ClipString = ClipString & vbTab & JctCostDBDesc
		End Select
		
	End Sub
	
	''' <summary>
	''' Each case advances GridCol before writing, so on return GridCol is the last column used.
	''' Column counts per item must stay in step with FillJctTypeMDGrid.
	''' </summary>
	Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
		
		' This routine fills in the header names for the tee-cross type.
		
		' GridCol contains the column index which will be the first column filled.  At the end of
		' this function GridCol will have the last column index that this routine filled.
		
		If EXE_Mode Then On Error Resume Next
		
		With LocalGrid
			Select Case ParamNum
				Case CInt(jctteewyelistItems.jctteewyelistType)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Tee/Wye" & vbCrLf & "Type"
					SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case CInt(jctteewyelistItems.jctteewyelistLossType)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Loss" & vbCrLf & "Type"
					SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case CInt(jctteewyelistItems.jctteewyelistAngle)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Angle"
					SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case CInt(jctteewyelistItems.jctteewyelistRotation)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Pipes" & vbCrLf & "A, B, C"
					SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Takes two columns, unlike every other item.
				Case CInt(jctteewyelistItems.jctteewyelistTransKCalc)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Transient K Factor"
					SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Transient K Limit"
					SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case CInt(jctteewyelistItems.jctteewyelistOptFlag)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Sizing" & vbCrLf & "Level"
					SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case jctteewyelistItems.jctteewyelistCostDBDesc
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Jct. Cost" & vbCrLf & "Database"
					SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
			End Select
		End With
	End Sub
	
	Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer)
		
		' This fucntion is used to fill up the list with the choices available to
		' the user.  In essence, a higher-level object calls this routine to fill
		' the routine with the choices available to choose from.  This function is
		' jct-type dependent and is also dependent upon pipe type.  Therefore, if pipes
		' are of a different size, then this routine has to be made up of multiple
		' variations for each different pipe size.
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		
		'Add the jct-type list items
		With LocalList
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Tee/Wye Type", jctteewyelistItems.jctteewyelistType)
			
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Loss Type", jctteewyelistItems.jctteewyelistLossType)
			
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Angle", jctteewyelistItems.jctteewyelistAngle)
			
			InsertLineNum = InsertLineNum + 1
			.AFTListInsert(InsertLineNum, "Pipes A, B, C", jctteewyelistItems.jctteewyelistRotation)
			
			' The sizing and cost-database choices are only offered when automated sizing is in
			' use.
			If IsAutomatedSizingUsedAny() Then
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Sizing Level", jctteewyelistItems.jctteewyelistOptFlag)
				
				InsertLineNum = InsertLineNum + 1
				.AFTListInsert(InsertLineNum, "Cost Database", jctteewyelistItems.jctteewyelistCostDBDesc)
			Else
				' Does not need cost in this case
			End If
			
			.BindEnd()
				
		End With
		
		' Now based upon the values of the arrays, draw the bullets in the list.
		' The list is now not sorted alphabetically, so we no longer have to redraw
		' every time because the new entries are always at the end.
		' Bullet the ML menu based upon the values in MDParam array
		
		' This sets up bullets which display which parameters are selected.  If the item is supported
		' than the bullet is turned on; if the item is not supported, then the bullet is turned off.
		
		With LocalList
			' Go through MLList and properly bullet the MLList values based upon the
			' values that are present in the MDParam array.  The way this is done
			' is to loop through all items, look for the first value in the subroutine
			' MDParamIndex routine.  If MDParamIndex returns >0, then the item is selected
			' so the bullet for that item is turned on and vice versa.
			' This routine should only show the bullets selected in the MDParam charts.
			
			For I = 0 To LocalList.AFTList.Count - 1
				' Checks an item only when it is already in the MD parameter list. Unchecked is
				' left as the list default.
				If MDParamIndex(LocalList.AFTList.Item(I).Value) > 0 Then .SetItemChecked(I, True)
			Next I
		End With
	End Sub
	
	''' <summary>
	''' Adds Param at the end or removes it while keeping the order of the rest. Selecting an entry
	''' already present, or deselecting one that is absent, changes nothing. Example: [101, 103,
	''' 105] after deselecting 103 becomes [101, 105] with a count of 2.
	''' </summary>
	Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
		
		If EXE_Mode Then On Error Resume Next
		Dim I As Integer
		Dim DataIndex As Integer
		
		
		DataIndex = MDParamIndex(Param)
		If Selected And DataIndex = 0 Then
			' Increment the array count
			mvarNumMDParameters = mvarNumMDParameters + 1
			ReDim Preserve mvarMDParameters(mvarNumMDParameters)
			mvarMDParameters(mvarNumMDParameters) = Param
		ElseIf Not Selected And DataIndex > 0 Then 
			' Deselection request
			' Delete the item settings and reformat the array size
			For I = DataIndex + 1 To mvarNumMDParameters
				mvarMDParameters(I - 1) = mvarMDParameters(I)
			Next I
			mvarNumMDParameters = mvarNumMDParameters - 1
			ReDim Preserve mvarMDParameters(mvarNumMDParameters)
		End If
	End Sub
	
	
	Public Function MDParamIndex(ByRef Param As Integer) As Integer
		
		' This function looks through the multi-dimensional array to see if
		' the input parameter is valid.  It is used to turn on and off parameters
		' in the multi-dimension array.
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		
		'Intialize the return variable
		MDParamIndex = 0
		For I = 1 To mvarNumMDParameters
			If mvarMDParameters(I) = Param Then
				MDParamIndex = I
				Exit Function
			End If
		Next I
		
	End Function
	
	Public Function GetCustomHeader() As String
		' This is a fixed string and should never be changed once the versions are locked down.
		' If the list is ever changed to be variable, then the Custom Header will be made to be variable.
		GetCustomHeader = "[Tee/Wye List]"
	End Function
	
	''' <summary>
	''' Field order must match BuildJctTypeData: type, angle, rotation, loss type always, then
	''' sizing flag, cost description, transient K option and K limit only for full data. Reading
	''' more or fewer fields shifts IPos for whatever follows in DataString.
	''' </summary>
	Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
		
		If EXE_Mode Then On Error Resume Next
		' This routine picks up the data from the input file and puts it into the junction
		' Input file Order
		'
		'   1.  JCTType
		'   2.  Angle
		'   3.  Rotation
		'   4.  LossType
		' Extract out the corresponding data
		
		GetIntegerData(DataString, IPos, SepType, TYType, ErrFlag)
		GetIntegerData(DataString, IPos, SepType, Angle, ErrFlag)
		GetIntegerData(DataString, IPos, SepType, Rotation, ErrFlag)
		GetIntegerData(DataString, IPos, SepType, LossType, ErrFlag)
		
		If Not CustomJctDataOnly Then
			' Extract out the corresponding data
			GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
			Dim TempString As String
			GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
			' Paired with RemoveFluidComma in BuildJctTypeData, so the description can hold commas
			' without splitting fields.
			JctCostDBDesc = AddFluidComma(TempString, True)
		End If
		
		Dim TempInt As Integer
		If Not CustomJctDataOnly Then
			GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
			TransKFactorCalcType = CType(TempInt, COMPDATA.TransTeeOptEnum)
			GetSingleData(DataString, IPos, SepType, MaxKValue, ErrFlag)
		End If
		
	End Sub
	
	''' <summary>
	''' Defaults for a new tee: sharp straight-run type, 90 degree angle, Rotation -1 and simple (no
	''' loss) loss type. SpcCond is reported back as -1.
	''' </summary>
	Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
		
		'****************************************************************************
		'   This routine re-initializes this specific jct-type.  This is called from
		'   from ADDPIPE.
		'****************************************************************************
		
		If EXE_Mode Then On Error Resume Next
		
		JctName = JctTypeName
		MaxNumPipes = mvarMaxNumPipes
		SpcCond = -1
		
		TYType = 0
		Rotation = -1
		Angle = 90
		LossType = 2
		mvarOptimizeFlag = COMPDATA.OptimizeType.optimizeNone
		JctCostDBDesc = "NA"
		
		TransKFactorCalcType = COMPDATA.TransTeeOptEnum.transteeNone
		MaxKValue = 0
		
		JctHasPipeValues = False
		JctHasRestrictedArea = False
		JctHasConstraints = False
		
		JctHasEvents = False
		JctHasCostData = True
		
		JctSupportsSpecialCondition = False
		
		JctSupportsTransientData = False
		JctSupportsTransientDataInOutfile = False
		JctSupportsReferencePressure = False
		JctDirectionalType = False
		NumTransientOutput = 0
		NumTransientDataTypes = 0
		TransientSpecialCondition = -1
	End Sub
	
	Public Sub TransientUpdate()
		
	End Sub

	''' <summary>
	''' Always returns 0 with empty units.
	''' </summary>
	Public Function GetSolverValueInUserUnits(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
		' there is no need to include code to handle the solverValueType - incCriticalVel since we handle this value elsewhere currently.  It is not an XTS or GSC.
		
		ReturnUnits = ""
		GetSolverValueInUserUnits = 0.0
	End Function

	Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
	End Sub 'SetupInitialSolverData

	Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
		
	End Sub 'SetupTransientData

	Public Sub TransferSolverValuesToUser(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
		
		'CJunction.LoadJctCommon should have set most of the jct-type variables in this frontend object.
		'There should be no instances of using a GSC parameter to obtain data, since all variables
		'that will be set here are XTS
	End Sub 'TransferSolverValuesToUser
	
	Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
		' Do we really want to transfer back anything that the USER could not have set on the frontend?
	End Sub
	
	''' <summary>
	''' Every field is written with a leading comma, so the result starts with a separator and can
	''' be appended straight after the common junction data. The transient K option and limit follow
	''' the cost description in full data.
	''' </summary>
	Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
		
		'The output file order is as follows
		'   0.  Jct Flag
		'   1.  JCTType
		'   2.  Angle
		'   3.  Rotation
		'   4.  LossType
		'   5.  OptimizeFlag
		'   6.  JctCostDBDesc
		
		If EXE_Mode Then On Error Resume Next
		
		Dim A As String
		
		A = ""
		A = A & "," & CDecimalWrite(ToSTR(TYType))
		A = A & "," & CDecimalWrite(ToSTR(Angle))
		A = A & "," & CDecimalWrite(ToSTR(Rotation))
		A = A & "," & CDecimalWrite(ToSTR(LossType))
		If Not CustomJctDataOnly Then
			A = A & "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))
			A = A & "," & RemoveFluidComma(JctCostDBDesc, "", True)
		End If
		
		'Transient variables
		
		If Not CustomJctDataOnly Then
			A = A & "," & CDecimalWrite(ToSTR(CInt(TransKFactorCalcType)))
			A = A & "," & CDecimalWrite(ToSTR(MaxKValue))
		End If
		
		BuildJctTypeData = A
		
	End Function
	
	''' <summary>
	''' Lines go into a 1-based array of 10. The most this routine adds is 7 (type, angle, loss,
	''' three pipes, sizing), and NumJctTypePopUpLines holds the count used.
	''' </summary>
	Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim A As String
		Dim MaxItems As Integer
		Dim ReturnArray() As String
		Dim TempArray() As Integer
		Dim ArrayNum As Integer
		
		A = "Unspecified"
		
		MaxItems = 10
		ReDim ReturnArray(MaxItems)
		ReDim TempArray(MaxItems)
		
		ArrayNum = 0 'initialize before adding
		' Do Tee/Wye Type
		ArrayNum = ArrayNum + 1
		TempArray(ArrayNum) = jctteewyelistItems.jctteewyelistType
		Select Case TYType
			Case 0 : ReturnArray(ArrayNum) = "Tee - Sharp, Straight Run"
			Case 1 : ReturnArray(ArrayNum) = "Tee - Rounded, Straight Run"
			Case 2 : ReturnArray(ArrayNum) = "Tee - Sharp Area Change Run"
			Case 3 : ReturnArray(ArrayNum) = "Symmetrical Wye"
		End Select
		If Angle > 0 Then
			ArrayNum = ArrayNum + 1
			TempArray(ArrayNum) = jctteewyelistItems.jctteewyelistAngle
			ReturnArray(ArrayNum) = "Angle= " & CommonStrings.ToSTR(Angle) & " degrees"
		End If
		ArrayNum = ArrayNum + 1
		TempArray(ArrayNum) = jctteewyelistItems.jctteewyelistLossType
		Select Case LossType
			Case 2 : ReturnArray(ArrayNum) = "Loss Type= Simple (no loss)"
			Case 0 : ReturnArray(ArrayNum) = "Loss Type= Fathom 2.0 (post-loss)"
			Case 1 : ReturnArray(ArrayNum) = "Loss Type= Detailed"
		End Select
		
		' Pipe lines are listed only when TypeFlag is 0, and only for occupied slots. The sign of
		' the pipe number is dropped for display.
		If TypeFlag = 0 Then
			' Now do the pipe segments connected to the junction
			If Parent.PipeNumber(1) Then
				ArrayNum = ArrayNum + 1
				TempArray(ArrayNum) = jctteewyelistItems.jctteewyelistRotation
				ReturnArray(ArrayNum) = "Pipe A: " & CommonStrings.ToSTR(Math.Abs(Parent.PipeNumber(1)))
			End If
			If Parent.PipeNumber(2) Then
				ArrayNum = ArrayNum + 1
				TempArray(ArrayNum) = jctteewyelistItems.jctteewyelistRotation
				ReturnArray(ArrayNum) = "Pipe B: " & CommonStrings.ToSTR(Math.Abs(Parent.PipeNumber(2)))
			End If
			If Parent.PipeNumber(3) Then
				ArrayNum = ArrayNum + 1
				TempArray(ArrayNum) = jctteewyelistItems.jctteewyelistRotation
				ReturnArray(ArrayNum) = "Pipe C: " & CommonStrings.ToSTR(Math.Abs(Parent.PipeNumber(3)))
			End If
		End If 
		If IsAutomatedSizingUsedAny() Then
			Select Case mvarOptimizeFlag
				Case COMPDATA.OptimizeType.optimizeAdjustment 
					ArrayNum = ArrayNum + 1
					TempArray(ArrayNum) = jctteewyelistItems.jctteewyelistOptFlag
					ReturnArray(ArrayNum) = "Sizing Level= Sized"
				Case COMPDATA.OptimizeType.optimizeCostInReport, COMPDATA.OptimizeType.optimizeCostInSize
					ArrayNum = ArrayNum + 1
					TempArray(ArrayNum) = jctteewyelistItems.jctteewyelistOptFlag
					If mvarOptimizeFlag = COMPDATA.OptimizeType.optimizeCostInSize Then
						ReturnArray(ArrayNum) = "Sizing Level= Cost Used in Sizing"
					Else
						ReturnArray(ArrayNum) = "Sizing Level= Cost Report Only"
					End If
				Case Else
					ArrayNum = ArrayNum + 1
					TempArray(ArrayNum) = jctteewyelistItems.jctteewyelistOptFlag
					ReturnArray(ArrayNum) = "Sizing Level= None"
			End Select
		ElseIf ShowFullCostInfo() Then 
			Select Case mvarOptimizeFlag
				Case COMPDATA.OptimizeType.optimizeCostInReport
					ArrayNum = ArrayNum + 1
					TempArray(ArrayNum) = jctteewyelistItems.jctteewyelistOptFlag
					ReturnArray(ArrayNum) = "Cost Report= Included"
				Case Else
					ArrayNum = ArrayNum + 1
					TempArray(ArrayNum) = jctteewyelistItems.jctteewyelistOptFlag
					ReturnArray(ArrayNum) = "Cost Report= Not Included"
			End Select
		End If
		NumJctTypePopUpLines = ArrayNum
		FillJctTypePopUp = ReturnArray
		
	End Function
	
	
	Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon)
		
		' This subroutine copies the specific data from one junction object to this one.
		
		If EXE_Mode Then On Error Resume Next
		
		' Copies only from another tee. For any other junction type this object is left unchanged.
		If OtherJct.JctType = CompTypeEnum.compTee Then
			With OtherJct.JTeeWye
				TYType = .TYType
				Angle = .Angle
				Rotation = .Rotation
				LossType = .LossType
				TransKFactorCalcType = .TransKFactorCalcType
				MaxKValue = .MaxKValue
				CopyOptimizationData(OtherJct.JTeeWye)
			End With
		End If
		
	End Sub
	
	Public Sub CopyOptimizationData(ByRef OtherTeeWye As CJctTeeWye)
		
		If EXE_Mode Then On Error Resume Next
		
		With OtherTeeWye
			mvarOptimizeFlag = .OptimizeFlag
		End With
		
	End Sub
	
	''' <summary>
	''' Each call appends a "Pipe Connections" entry to the property-definition list, marked
	''' undefined unless exactly three pipes are attached. NumJctTypePipes is also synced to the
	''' parent's count.
	''' </summary>
	Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
		
		' This routine checks the pipe connections to make sure they are correct.
		
		JctConnectionsOK = True
		
		' Check the BasicTee "property" Pipe Connections
		If Parent.NumberOfPipes <> 3 Then JctConnectionsOK = False ' Should always have 3 pipes
		
		' Do the work of finding the right number of pipes,.
		If NumJctTypePipes <> Parent.NumberOfPipes Then
			NumJctTypePipes = Parent.NumberOfPipes
		End If
		
		mvarNumPropDefs = mvarNumPropDefs + 1
		mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
		If JctConnectionsOK Then
			mvarPropDefStatus(mvarNumPropDefs) = COMPDATA.PropertyDefinedEnum.pdeDefined
		Else
			mvarPropDefStatus(mvarNumPropDefs) = COMPDATA.PropertyDefinedEnum.pdeUndefined
		End If
		
	End Function
	
	Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
		
		' This routine checks to make sure that the input data has the Prerequirement for getting
		' on with the solution algorithm.
		
		'AllowExtendedResults variable is kind of stupid to have in here because
		'tees and wyes support nothing that could be in the extended results.  Why then,
		'we have chosen to include it in the JctPropertiesOK function.  Hmmm.
		
		JctPropertiesOK = True
		
	End Function
	
	''' <summary>
	''' The tee's A, B and C roles follow slot order, so pipes are removed and re-added only when
	''' some slot differs from the requested order.
	''' </summary>
	Public Sub SetPipeOrder(ByRef Parent As CJctCommon, ByRef Pipe1 As Integer, ByRef Pipe2 As Integer, ByRef Pipe3 As Integer)
		
		' This code sets the order of pipes directly when a tee is opened
		
		' The purpose of this routine is to ensure that the pipe order for the tee is
		' set ABC.  Because of scenarios, this order may not be present if a second scenario is
		' made and then a junction is added into the scenario.  The method that is used to define
		' which pipe is assigned to which pipe of the tee is not based upon the wye type settings, but
		' instead based upon the slot that those pipes are currently assigned to.  For example, if a third
		' pipe is added as the second pipe, that pipe is put in the second slot.  This pipe is seen as
		' the B-pipe of the wye.
		
		Dim J As Integer
		Dim BuildOK As Boolean
		
		' Now decide if the pipes listed is the correct pipes assigned to the tee.  If not delete the
		' pipes and readd them in the correct order.
		
		BuildOK = False
		If Parent.PipeNumber(1) <> Pipe1 Then
			BuildOK = True
		ElseIf Parent.PipeNumber(2) <> Pipe2 Then 
			BuildOK = True
		ElseIf Parent.PipeNumber(3) <> Pipe3 Then 
			BuildOK = True
		End If
		
		If BuildOK Then
			Parent.RemoveAllPipes()
			J = Parent.AddPipe(Pipe1, -1, False) 'Add in way which will not execute RemoveJunctions.
			J = Parent.AddPipe(Pipe2, -1, False)
			J = Parent.AddPipe(Pipe3, -1, False)
		End If
		
	End Sub
	
	''' <summary>
	''' Walks fields in the same order BuildJctTypeData writes them. Fields 1..4 are always
	''' compared. Fields 5..8 are skipped in READ mode, and only fields up to 6 report a scenario
	''' origin.
	''' </summary>
	Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As GlobalMod.datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
		
		'This routine is passed the data that you want compared from the file string.  Actually, with the changed file written by
		'a scenario edit, the data that is isolated in IS the data that is in the file.  Therefore, we need to compare the
		'as-stored data to what is currently in this object to see if these settings match.  This is a dynamic suitation unlike
		'in a default situation where it is static settings.  The object's scenario is also passed in to help determine actions.
		If EXE_Mode Then On Error Resume Next
		
		Dim JctTypeName As String
		Dim TempInt, TempInt2 As Integer
		Dim FileStringType As GlobalMod.datasourceEnum
		Dim FileString, ParentFileString As String
		Dim I As Integer
		
		JctTypeName = ""
		
		' With no scenario app number, both sides are taken as this class's data version
		' (JctTypeVerNum).
		If ScenarioAppNum < 0 Then
			ScenarioDataVer = JctTypeVerNum
			ParentDataVer = JctTypeVerNum
		End If
		
		For I = 1 To 4
			GetStringData(ScenarioString, IPos, SepType, FileString, TempInt, True)
			GetStringData(ParentString, ParentPos, SepType, ParentFileString, TempInt2, True)
			CompareDataString(ActionType, JctTypeName, FileString, ParentFileString, FileStringType, JctTypeDataSource, TempInt, TempInt2, 0)
			If ActionType = CInt(modecompareENUM.modecompareBUILDCDBNoClobber) And FileStringType = GlobalMod.datasourceEnum.datasourceScenario Then
				Call SetDataOrigin(I, ScenarioName)
			End If
		Next I
		
		If ActionType <> CInt(modecompareENUM.modecompareREAD) Then
			For I = 5 To 6
				GetStringData(ScenarioString, IPos, SepType, FileString, TempInt, True)
				GetStringData(ParentString, ParentPos, SepType, ParentFileString, TempInt2, True)
				CompareDataString(ActionType, JctTypeName, FileString, ParentFileString, FileStringType, JctTypeDataSource, TempInt, TempInt2, 0)
				If ActionType = CInt(modecompareENUM.modecompareBUILDCDBNoClobber) And FileStringType = GlobalMod.datasourceEnum.datasourceScenario Then
					Call SetDataOrigin(I, ScenarioName)
				End If
			Next I
		End If
		
		If ActionType <> CInt(modecompareENUM.modecompareREAD) Then
			For I = 7 To 8
				GetStringData(ScenarioString, IPos, SepType, FileString, TempInt, True)
				GetStringData(ParentString, ParentPos, SepType, ParentFileString, TempInt2, True)
				CompareDataString(ActionType, JctTypeName, FileString, ParentFileString, FileStringType, JctTypeDataSource, TempInt, TempInt2, 0)
			Next I
		End If
		
		BuildJctTypeScenarioData = JctTypeName
		
	End Function
	Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
		
		If EXE_Mode Then On Error Resume Next
		
		
		Exit Sub 
		
		With Me
			Select Case SlotNumber
				Case 1 : .mvarDataOrigin(2) = ScenarioName
				Case 2 : .mvarDataOrigin(3) = ScenarioName
				Case 3 : .mvarDataOrigin(4) = ScenarioName
				Case 4 : .mvarDataOrigin(5) = ScenarioName
				Case 5 : .mvarDataOrigin(6) = ScenarioName
				Case 6 : .mvarDataOrigin(7) = ScenarioName
			End Select
		End With
		
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		
		JctTypeName = COMPDATA.JunctionTypeText(CompTypeEnum.compTee)
		' JctTypeVerNum is the data version assumed for scenario strings that carry no app number.
		mvarMaxNumPipes = 3	 '  Maximum number of pipes this junction can have.
		mvarNumMDParameters = 0	 '  No parameters for external use
		JctTypeVerNum = 8
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	''' <summary>
	''' Builds the parameter list as NumBefore common items, then the four tee items, then NumAfter
	''' common items. Example: NumBefore = 2 and NumAfter = 3 gives 9 entries, with the tee items at
	''' 3..6 and CommonArray(3..5) moved to 7..9.
	''' </summary>
	Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I, DeltaNum As Integer
		
		'  * 4 because of Type, LossType, Angle, Pipe Rotation
		DeltaNum = 4
		mvarNumMDParameters = NumBefore + DeltaNum + NumAfter
		ReDim mvarMDParameters(mvarNumMDParameters)
		' Take the stuff defined before angle loss type and put it in order
		For I = 1 To NumBefore
			mvarMDParameters(I) = CommonArray(I)
		Next I
		' Put in the values for type, loss type, angle and pipe rotation
		mvarMDParameters(NumBefore + 1) = CInt(jctteewyelistItems.jctteewyelistType)
		mvarMDParameters(NumBefore + 2) = CInt(jctteewyelistItems.jctteewyelistLossType)
		mvarMDParameters(NumBefore + 3) = CInt(jctteewyelistItems.jctteewyelistAngle)
		mvarMDParameters(NumBefore + 4) = CInt(jctteewyelistItems.jctteewyelistRotation)
		' Put in the stuff defined after pipe rotation.
		For I = 1 To NumAfter
			mvarMDParameters(NumBefore + DeltaNum + I) = CommonArray(NumBefore + I)
		Next I
	End Sub
	
	Public Sub ClearAllJctTypeMDParams()
		
		' This subroutine is used to clear out the multidimensional parameter
		' arrray.  This subroutine is used when SetJctTypeMDDefaults is called
		' at the beginning of the the construction of each new jct-type.
		
		If EXE_Mode Then On Error Resume Next
		
		mvarNumMDParameters = 0
		' Leaves slots 0 and 1 as zeros with a count of 0. Lookups only scan 1..count, so they see
		' an empty list.
		ReDim mvarMDParameters(1)
		
	End Sub
	Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
		Dim DS As Integer
		DS = OldI4Param
		ConvertI4MDParam = OldI4Param
	End Function
	
	
	Private Sub Class_Terminate_Renamed()
		
		mvarMDStore = Nothing
		
	End Sub
	
	' Storage and average an calculation for Transient K value.
	Private mvarNumSplitsStored As Integer
	'debug only
	Private MaxNumSplits As Integer
	Private mvarSplitPointer As Integer
	Private mvarFlowSplitTimeStep() As Long
	Private mvarPattern() As Integer
	Private mvarFlowSplitFlow1() As Double
	Private mvarFlowSplitFlow2() As Double
	Private mvarFlowSplitFlow3() As Double
	Private mvarFlowSplitK1() As Single
	Private mvarFlowSplitK2() As Single
	Private mvarFlowSplitK3() As Single
	Private mvarFlowSplitDP1() As Single
	Private mvarFlowSplitDP2() As Single
	Private mvarFlowSplitDP3() As Single
	
	''' <summary>
	''' Records one flow-split value per call into a ring of MaxNumSplits slots (1-based; slot 0 is
	''' never written). The pointer moves only when TimeStep differs from the one in the current
	''' slot, so flow, K and pattern values for the same step share a slot.
	''' InitializeFlowSplitParams(False) must run first, because the arrays are only sized there.
	''' </summary>
	Public Sub StoreFlowSplitParams(ByVal TimeStep As Long, ByVal PipeIndex As Integer, ByVal ParamToSet As Integer, ByVal ValueDouble As Double, ByVal ValueSingle As Single, ByVal ValueInt As Integer)
		' Store the flowsplitting parameters
		If TransKFactorCalcType = COMPDATA.TransTeeOptEnum.transteeNone Then Exit Sub
		' With transteeKeepSteady only steps at or below zero are recorded, so slot 1 keeps the
		' steady-state values that GetAvgFlowSplitK reads back for that option.
		If TransKFactorCalcType = COMPDATA.TransTeeOptEnum.transteeKeepSteady Then
			If TimeStep > 0 Then
				Exit Sub
			End If
		End If
		Dim RaramText As String
		Dim Pipe As Integer
		Dim outstr As String
		' Is this relevant pipe for flow splitting
		If PipeIndex = JctObj(ParentJctIndex).PipeIndex(1) Then
			Pipe = 1
		ElseIf PipeIndex = JctObj(ParentJctIndex).PipeIndex(2) Then 
			Pipe = 2
		ElseIf PipeIndex = JctObj(ParentJctIndex).PipeIndex(3) Then 
			Pipe = 3
		Else
			Exit Sub
		End If
		
		' The first call after reset finds the pointer at 0, so the test fails and the pointer
		' moves to slot 1.
		If mvarFlowSplitTimeStep(mvarSplitPointer) = TimeStep And mvarSplitPointer > 0 Then
			'Our pointer should be at the correct timestep unless we have gone past the max number.
		Else
			If GeneralDebugFlag = gendebugEnum.gendebugTees And GeneralDebugValue > 0.0# Then
				If (ParentJctIndex = JctIndexFromTag(CInt(GeneralDebugValue))) Then
					' Logs the slot about to be left, before the pointer moves, so each line
					' reports a completed step.
					If (TimeStep > 0) Then
						RaramText = FormatNum(CStr(mvarFlowSplitK1(mvarSplitPointer)), 6, 0)
						outstr = "TimeStep = " & mvarFlowSplitTimeStep(mvarSplitPointer).ToString
						outstr = outstr & ", " & mvarPattern(mvarSplitPointer).ToString
						outstr = outstr & ", Ks " & FormatNum(CStr(mvarFlowSplitK1(mvarSplitPointer)), 6, 0) & ", " & FormatNum(CStr(mvarFlowSplitK2(mvarSplitPointer)), 6, 0) & ", " & FormatNum(CStr(mvarFlowSplitK3(mvarSplitPointer)), 6, 0)
						outstr = outstr & ", Flow " & FormatNum(CStr(mvarFlowSplitFlow1(mvarSplitPointer)), 6, 0) & ", " & FormatNum(CStr(mvarFlowSplitFlow2(mvarSplitPointer)), 6, 0) & ", " & FormatNum(CStr(mvarFlowSplitFlow3(mvarSplitPointer)), 6, 0)
						WriteDebugLineToFile(outstr, 0, "", 1, 0, False)
					End If
				End If
			End If
			
			' Move pointer up one or roll it over.
			mvarSplitPointer = mvarSplitPointer + 1
			' The stored count stops at MaxNumSplits once the ring has filled. After the wrap, the
			' oldest slot is overwritten and averages stay over the last MaxNumSplits steps.
			If mvarSplitPointer > MaxNumSplits Then
				mvarSplitPointer = 1
			ElseIf mvarNumSplitsStored < MaxNumSplits Then 
				mvarNumSplitsStored = mvarNumSplitsStored + 1
			End If
		End If
		mvarFlowSplitTimeStep(mvarSplitPointer) = TimeStep
		' Store the Flowsplittling parameter.
		Select Case ParamToSet
			Case ELEMDATA.FlowsSplittingItems.flowsplittingFLOW
				Select Case Pipe
					Case 1 : mvarFlowSplitFlow1(mvarSplitPointer) = ValueDouble
					Case 2 : mvarFlowSplitFlow2(mvarSplitPointer) = ValueDouble
					Case 3 : mvarFlowSplitFlow3(mvarSplitPointer) = ValueDouble
				End Select
			Case ELEMDATA.FlowsSplittingItems.flowsplittingK
				Select Case Pipe
					Case 1 : mvarFlowSplitK1(mvarSplitPointer) = ValueSingle
					Case 2 : mvarFlowSplitK2(mvarSplitPointer) = ValueSingle
					Case 3 : mvarFlowSplitK3(mvarSplitPointer) = ValueSingle
				End Select
			Case ELEMDATA.FlowsSplittingItems.flowsplittingPATTERN
				mvarPattern(mvarSplitPointer) = ValueInt
			' Pressure drops are accepted but not recorded per step. The DP arrays only change in
			' InitializeFlowSplitParams.
			Case ELEMDATA.FlowsSplittingItems.flowsplittingDP
				' Do nothing with this value
		End Select
	End Sub
	
	''' <summary>
	''' Call with False to size the arrays (indices 0..10) and empty the ring. Call with True
	''' afterwards to fill every slot from slot 1 and mark the ring full. Averages then start at the
	''' steady value instead of being diluted by empty slots. Example: steady K = 2.0 in all 10
	''' slots and a new step stores K = 3.0, so the average is (9 × 2.0 + 3.0) / 10 = 2.1.
	''' </summary>
	Public Sub InitializeFlowSplitParams(Optional ByVal InitToSteady As Boolean = True)
		' This routine is used to reset the flow split parameters to steady-state initial conditions so that a steady-state
		' solution can be obtained.  This is done only at startup of TSNET from steady-state and before the global
		' transient solver is activated.
		Dim I As Integer
		If InitToSteady Then
			' Relies on MaxNumSplits set by an earlier call with False. Until then the loop has no
			' slots to copy.
			For I = 2 To MaxNumSplits
				mvarFlowSplitTimeStep(I) = mvarFlowSplitTimeStep(1)
				mvarPattern(I) = mvarPattern(1)
				mvarFlowSplitFlow1(I) = mvarFlowSplitFlow1(1)
				mvarFlowSplitFlow2(I) = mvarFlowSplitFlow2(1)
				mvarFlowSplitFlow3(I) = mvarFlowSplitFlow3(1)
				mvarFlowSplitK1(I) = mvarFlowSplitK1(1)
				mvarFlowSplitK2(I) = mvarFlowSplitK2(1)
				mvarFlowSplitK3(I) = mvarFlowSplitK3(1)
				mvarFlowSplitDP1(I) = mvarFlowSplitDP1(1)
				mvarFlowSplitDP2(I) = mvarFlowSplitDP2(1)
				mvarFlowSplitDP3(I) = mvarFlowSplitDP3(1)
			Next I
			mvarNumSplitsStored = MaxNumSplits
		Else
			mvarNumSplitsStored = 0
			MaxNumSplits = 10
			mvarSplitPointer = 0
			ReDim mvarFlowSplitTimeStep(MaxNumSplits)
			ReDim mvarPattern(MaxNumSplits)
			ReDim mvarFlowSplitFlow1(MaxNumSplits)
			ReDim mvarFlowSplitFlow2(MaxNumSplits)
			ReDim mvarFlowSplitFlow3(MaxNumSplits)
			ReDim mvarFlowSplitK1(MaxNumSplits)
			ReDim mvarFlowSplitK2(MaxNumSplits)
			ReDim mvarFlowSplitK3(MaxNumSplits)
			ReDim mvarFlowSplitDP1(MaxNumSplits)
			ReDim mvarFlowSplitDP2(MaxNumSplits)
			ReDim mvarFlowSplitDP3(MaxNumSplits)
		End If
	End Sub
	
	''' <summary>
	''' Returns the K the solver should use for this pipe. transteeKFactorAvg gives the mean over
	''' stored steps, transteeLimitK caps TempK, transteeKeepSteady gives the slot-1 value, and any
	''' other setting passes TempK through. For the averaging and steady options, a pipe that is not
	''' one of the parent's three gives 0.
	''' </summary>
	Public Function GetAvgFlowSplitK(ByVal PipeIndex As Integer, ByVal TempK As Single) As Single
		' Return the average k-value or the TempK depending on the choice made by the user.
		Dim I, Pipe As Integer
		Dim SumK As Single
		Dim strOut As String
		Select Case TransKFactorCalcType
			Case COMPDATA.TransTeeOptEnum.transteeKFactorAvg
				' Calculate the average
				If PipeIndex = JctObj(ParentJctIndex).PipeIndex(1) Then
					Pipe = 1
				ElseIf PipeIndex = JctObj(ParentJctIndex).PipeIndex(2) Then 
					Pipe = 2
				ElseIf PipeIndex = JctObj(ParentJctIndex).PipeIndex(3) Then 
					Pipe = 3
				Else
					GetAvgFlowSplitK = 0.0#
					Exit Function
				End If
				'Sum up all the stored K values for this pipe for the stored rimeteps.
				SumK = 0.0#
				For I = 1 To mvarNumSplitsStored
					Select Case Pipe
						Case 1 : SumK = SumK + mvarFlowSplitK1(I)
						Case 2 : SumK = SumK + mvarFlowSplitK2(I)
						Case 3 : SumK = SumK + mvarFlowSplitK3(I)
					End Select
				Next I
				'Calculate the average
				If mvarNumSplitsStored > 0 Then
					SumK = SumK / mvarNumSplitsStored
				End If
				GetAvgFlowSplitK = SumK
			Case COMPDATA.TransTeeOptEnum.transteeLimitK
				' Limit the K value to be the MaxKValue specified.
				SumK = TempK
				' MaxKValue counts as a limit only above 10. Otherwise a fixed cap of 1,000,000
				' applies. Example: MaxKValue 50 with TempK 80 returns 50. MaxKValue 5 with TempK
				' 80 returns 80.
				If MaxKValue > 10.0# Then
					If SumK > MaxKValue Then
						If GeneralDebugFlag = gendebugEnum.gendebugTees And GeneralDebugValue > 0.0# Then
							If (ParentJctIndex = JctIndexFromTag(CInt(GeneralDebugValue))) Then
								strOut = "K limited: Changed from " & SumK.ToString & " to " & MaxKValue.ToString
								WriteDebugLineToFile(strOut, 0, "", 1, 0, False)
							End If
						End If
						SumK = MaxKValue
					End If
				Else
					' If the value is too large change it to 1,000,000
					If SumK > 1000000.0# Then
						SumK = 1000000.0#
						If GeneralDebugFlag = gendebugEnum.gendebugTees And GeneralDebugValue > 0.0# Then
							If (ParentJctIndex = JctIndexFromTag(CInt(GeneralDebugValue))) Then
								strOut = "K limited to " & SumK.ToString
								WriteDebugLineToFile(strOut, 0, "", 1, 0, False)
							End If
						End If
					End If
				End If
				GetAvgFlowSplitK = SumK
			Case COMPDATA.TransTeeOptEnum.transteeKeepSteady
				' Keep the steady state k values.
				If PipeIndex = JctObj(ParentJctIndex).PipeIndex(1) Then
					Pipe = 1
				ElseIf PipeIndex = JctObj(ParentJctIndex).PipeIndex(2) Then 
					Pipe = 2
				ElseIf PipeIndex = JctObj(ParentJctIndex).PipeIndex(3) Then 
					Pipe = 3
				Else
					GetAvgFlowSplitK = 0.0#
					Exit Function
				End If
				Select Case Pipe
					Case 1 : SumK = mvarFlowSplitK1(1)
					Case 2 : SumK = mvarFlowSplitK2(1)
					Case 3 : SumK = mvarFlowSplitK3(1)
				End Select
				If GeneralDebugFlag = gendebugEnum.gendebugTees And GeneralDebugValue > 0.0# Then
					If (ParentJctIndex = JctIndexFromTag(CInt(GeneralDebugValue))) Then
						strOut = "K set to steady " & SumK.ToString
						WriteDebugLineToFile(strOut, 0, "", 1, 0, False)
					End If
				End If
				GetAvgFlowSplitK = SumK
			Case Else
				GetAvgFlowSplitK = TempK
		End Select
	End Function
	''' <summary>
	''' Only transteeFlowAvg averages the stored flows. Any other setting returns TempFlow
	''' unchanged, and a pipe not on this junction returns 0.
	''' </summary>
	Public Function GetAvgFlowSplitFlow(ByVal PipeIndex As Integer, ByVal TempFlow As Double) As Double
		' Return the average flow or the flow depending on the choice made by the user.
		Dim I, Pipe As Integer
		Dim SumFlow As Double
		Select Case TransKFactorCalcType
			Case COMPDATA.TransTeeOptEnum.transteeFlowAvg
				' Calculate the average
				If PipeIndex = JctObj(ParentJctIndex).PipeIndex(1) Then
					Pipe = 1
				ElseIf PipeIndex = JctObj(ParentJctIndex).PipeIndex(2) Then 
					Pipe = 2
				ElseIf PipeIndex = JctObj(ParentJctIndex).PipeIndex(3) Then 
					Pipe = 3
				Else
					GetAvgFlowSplitFlow = 0.0#
					Exit Function
				End If
				SumFlow = 0.0#
				For I = 1 To mvarNumSplitsStored
					Select Case Pipe
						Case 1 : SumFlow = SumFlow + mvarFlowSplitFlow1(I)
						Case 2 : SumFlow = SumFlow + mvarFlowSplitFlow2(I)
						Case 3 : SumFlow = SumFlow + mvarFlowSplitFlow3(I)
					End Select
				Next I
				If mvarNumSplitsStored > 0 Then
					SumFlow = SumFlow / mvarNumSplitsStored
				End If
				GetAvgFlowSplitFlow = SumFlow
			Case Else
				GetAvgFlowSplitFlow = TempFlow
		End Select
	End Function
	
	
	Public Sub dbgPrintFlowSplitStored()
		' Print the stored Flow splitting parameters.
		Dim I As Integer
		For I = 1 To MaxNumSplits
		Next I
	End Sub
	' The number NumberText holds, written with Digits significant digits for the debug file,
	' padded on the left to Width characters (0: no padding); text that is no number is kept.
	Private Function FormatNum(ByVal NumberText As String, ByVal Digits As Integer, ByVal Width As Integer) As String
		Dim Result As String = NumberText
		If IsNumeric(NumberText) Then Result = CDbl(NumberText).ToString("G" & CStr(Max(Digits, 1)), System.Globalization.CultureInfo.InvariantCulture)
		If Width > 0 Then Result = Result.PadLeft(Width)
		Return Result
	End Function
End Class
