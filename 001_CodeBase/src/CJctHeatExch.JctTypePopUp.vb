' Builds the heat exchanger junction's summary lines for a tree or grid, copies settings from
' another heat exchanger junction, and checks the junction's pipe connections and input data.
' FillJctTypePopUp reads the loss model, base area, heat transfer and sizing fields and returns a
' string array whose line count it stores in NumJctTypePopUpLines. CopyJctTypeFrom assigns fields
' while LoadFlag is held True, then defaults the loss model and recalculates the base area and
' loss factor. JctConnectionsOK and JctPropertiesOK share the counter mvarNumPropDefs and the
' arrays mvarPropDefString and mvarPropDefStatus. They only increment that counter, so their
' entries follow whatever entries are already there.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class CJctHeatExch

    ' Sizing and cost levels of OptimizeFlag (GlobalMod.optlevelEnum).
    Private Enum OptType
        SizeCost = optlevelEnum.optlevelDiscrete
        CostOnly = optlevelEnum.optlevelCostReportOnly
        CostWithDiam = optlevelEnum.optlevelCostInObjective
    End Enum

    ' Loss models of the heat exchanger (LossType), as the rest of the class and its window number
    ' them (0 is no loss model given).
    Private Enum LossTypes
        LossTypeK = 1
        LossTypeCp = 2
        LossTypePressureLoss = 3
        LossTypeTubeBank = 4
    End Enum

    ' Status of one line of the junction's property definition.
    Private Enum PropDefStatusType
        ReqData = 0
        OK = 1
    End Enum
	
	'JCTHEATEXCH CLASS PUBLIC VARIABLES
	
	Public MaxGraphX As Single
	
	
	''' <summary>
	''' Variable heat rate curve data. Here only HeatRateCurveUnits is tested, for HexType 12; the
	''' other fields are copied by CopyJctTypeFrom.
	''' </summary>
	Public HeatRateRawDataFileName As String
	Public HeatRateCurveUnits As String
	Public HeatRateFlowType As Integer
	Public HeatRateFlowUnits As String
	Public HeatRateMaxGraphX As Single
	Public HeatRateCurveFitType As Integer
	
	''' <summary>
	''' Tube bank description used when LossType is 4. JctPropertiesOK requires a positive TubeID
	''' with units, valid roughness, positive tube and pass counts, a blocked percent from 0 to 100
	''' and a positive length with units.
	''' </summary>
	Public TubeInfoVersion As Integer
	Public TubeMaterial As String
	Public TubeSize As String
	Public TubeType As String
	Public TubeID As Single
	Public TubeIDUnits As String
	Public RoughnessDB As String
	Public RoughnessType As Integer
	Public Roughness As Single
	Public RoughnessUnits As String
	Public ScaleFactor As Single
	Public TotalNumTubes As Integer
	Public NumPasses As Integer
	Public PctBlockedTubes As Single
	Public TubeLengthPerPass As Single
	Public TubeLengthUnits As String
	Public AdditionalLossFactor As Single
	Public NumThermalHexSections As Integer
	''' <summary>
	''' Kept equal to Parent.NumberOfPipes by JctConnectionsOK.
	''' </summary>
	Public NumJctTypePipes As Integer
	''' <summary>
	''' Set by FillJctTypePopUp to the index of the last line it filled.
	''' </summary>
	Public NumJctTypePopUpLines As Integer
	
	''' <summary>
	''' TypeFlag 2 (grid) adds rows for defaults and prints "Unspecified" for missing inputs, so
	''' each grid row is present; other flags show only given or non-default values. The result is
	''' the PopUpLines array, with slot 0 left empty and lines at 1 to NumJctTypePopUpLines.
	''' </summary>
	Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon) As Object
		
		'TypeFlag = 1 fill tree
		'TypeFlag = 2 fill grid
		
		'JctType = jctHeatExchanger (15)
		'=========================================================================================================================
		'To add an Additional line, make the following changes:
		'1) Increase NumLines by 1 and dimension the string array accordingly so it can hold another string
		'2) Add another line at the end of the FillJctType procedure, setting the String Array value to whatever you want it be.
		'3) Increment NumJctTypePopUpLines by 1 so it is saved for next use
		'=========================================================================================================================
		
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		Dim NumLines As Integer
		Dim Line As Integer
		Dim HE1 As String
		Dim DS As String
		Dim PopUpLines() As String
		Dim GridLineNumb() As Integer
		
		Dim DecSymbol As String
		' Picks a list separator that differs from the decimal symbol: comma normally, colon when
		' the decimal symbol is a comma. This keeps a constant list such as "1,5:2" readable.
		DecSymbol = DecimalSymbol
		If DecSymbol <> GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
			DS = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
		Else
			DS = GetSepTypeCharacter(sepTypeEnum.septypeColon)
		End If
		
		HE1 = "Unspecified"
		' ReDim to 20 gives indexes 0 to 20. Line is incremented before each write, so at most 20
		' lines fit.
		NumLines = 20
		ReDim PopUpLines(NumLines)
		ReDim GridLineNumb(NumLines)
		Line = 0
		
		' The K model is shown only for a non-negative value, because a negative value marks it as
		' not given; JctPropertiesOK uses the same test. LossType 4 and unset models add no loss
		' line.
		Select Case LossType
			Case 1
				If mvarUserLossValue >= 0 Then
					Line = Line + 1
					PopUpLines(Line) = "K= " & ToSTR(mvarUserLossValue)
					GridLineNumb(Line) = 102
				End If
			Case 2, 3
				Line = Line + 1
				PopUpLines(Line) = PopupCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits)
				GridLineNumb(Line) = 102
				Line = Line + 1
				' The constants row is counted before its text is known. If CurveFitType is not 1,
				' -2 or 2, the slot is counted but left empty.
				GridLineNumb(Line) = 105
				If CurveFitType = 1 Or CurveFitType = -2 Then
					If NumCurveFitConsts = 0 Then
						PopUpLines(Line) = "Constants= " & HE1
					Else
						' Joins every constant with DS, so three constants 1, 2 and 3 become
						' "Constants= 1,2,3" when the separator is a comma.
						PopUpLines(Line) = "Constants= " & ToSTR(CurveFitConstant(0))
						For i = 1 To NumCurveFitConsts - 1
							PopUpLines(Line) = PopUpLines(Line) & DS & ToSTR(CurveFitConstant(i))
						Next i
					End If
				ElseIf CurveFitType = 2 Then 
					PopUpLines(Line) = "Loss Data: X-Y Interpolated"
				End If
				' A reference density applies only when the flow or pressure type is 1. Both tree
				' and grid flags pass the TypeFlag <> 0 test, so "No Correction" is hidden only
				' for flag 0.
				If FlowType = 1 Or PressureType = 1 Then
					Select Case RefDensityType
						Case refdensityEnum.NoCorrection
							If TypeFlag <> 0 Then
								Line = Line + 1
								PopUpLines(Line) = "Reference Density= No Correction"
							End If
						Case refdensityEnum.WaterAtSTP
							Line = Line + 1
							PopUpLines(Line) = "Reference Density= Water @STP"
						Case refdensityEnum.UserSpecified
							Line = Line + 1
							PopUpLines(Line) = "Reference Density= " & RefDensityUserValue.ToString & " " & RefDensityUserUnits
					End Select
				End If
		End Select
		
		If TypeFlag = 2 Then
			If mvarLossMultipliers.NumDataPoints > 0 Then
				Line = Line + 1
				GridLineNumb(Line) = 117
				PopUpLines(Line) = "Losses Change with Diameter"
			End If
		End If
		
		' Types 2 and 3 always get a line. Types 0 and 1 get one only in the grid. For the grid,
		' or for any type of 4 or more, the row is counted, but types 4 and up leave its text
		' empty.
		If mvarBaseAreaType >= 2 Or TypeFlag = 2 Then
			Line = Line + 1
			GridLineNumb(Line) = 115
			Select Case mvarBaseAreaType
				Case 2
					PopUpLines(Line) = "Base Area= " & ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits
				Case 3
					PopUpLines(Line) = "Base Diameter= " & ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits
				Case 0
					If TypeFlag = 2 Then
						PopUpLines(Line) = "Base Area= Upstream Pipe Area"
					End If
				Case 1
					If TypeFlag = 2 Then
						PopUpLines(Line) = "Base Area= Downstream Pipe Area"
					End If
			End Select
		End If
		
		' Each heat transfer input counts as given when its units string exists. The tree omits
		' missing inputs, and the grid shows them as "Unspecified". The grid numbers here pair
		' with the checks in JctPropertiesOK.
		If IsHeatTransferModeled Then
			Line = Line + 1
			GridLineNumb(Line) = 106
			PopUpLines(Line) = "Heat Exchanger Type: " & HeatExchTypeText(HexType)
			Select Case HexType
				Case 0
					If UnitsExist(HeatRateUnits) Then
						Line = Line + 1
						GridLineNumb(Line) = 107
						PopUpLines(Line) = "Heat Rate= " & ToSTR(HeatRate) & " " & Trim(HeatRateUnits)
					ElseIf TypeFlag = 2 Then 
						Line = Line + 1
						GridLineNumb(Line) = 107
						PopUpLines(Line) = "Heat Rate= " & HE1
					End If
				' Types 7 and 8 reuse HeatRate and HeatRateUnits as a discharge temperature; types
				' 10 and 11 reuse them as a temperature and an enthalpy rise.
				Case 7, 8
					If UnitsExist(HeatRateUnits) Then
						Line = Line + 1
						GridLineNumb(Line) = 108
						PopUpLines(Line) = "Discharge Temperature= " & ToSTR(HeatRate) & " " & Trim(HeatRateUnits)
					ElseIf TypeFlag = 2 Then 
						Line = Line + 1
						GridLineNumb(Line) = 108
						PopUpLines(Line) = "Discharge Temperature= " & HE1
					End If
				Case 10
					If UnitsExist(HeatRateUnits) Then
						Line = Line + 1
						GridLineNumb(Line) = 127
						PopUpLines(Line) = "Temperature Rise= " & ToSTR(HeatRate) & " " & Trim(HeatRateUnits)
					ElseIf TypeFlag = 2 Then 
						Line = Line + 1
						GridLineNumb(Line) = 127
						PopUpLines(Line) = "Temperature Rise= " & HE1
					End If
				Case 11
					If UnitsExist(HeatRateUnits) Then
						Line = Line + 1
						GridLineNumb(Line) = 128
						PopUpLines(Line) = "Enthalpy Rise= " & ToSTR(HeatRate) & " " & Trim(HeatRateUnits)
					ElseIf TypeFlag = 2 Then 
						Line = Line + 1
						GridLineNumb(Line) = 128
						PopUpLines(Line) = "Enthalpy Rise= " & HE1
					End If
				' Both branches write the same text, so the grid always shows this row, and the
				' tree shows it only when curve units exist.
				Case 12
					If UnitsExist(HeatRateCurveUnits) Then
						Line = Line + 1
						GridLineNumb(Line) = 129
						PopUpLines(Line) = "Heat Rate Variable"
					ElseIf TypeFlag = 2 Then 
						Line = Line + 1
						GridLineNumb(Line) = 129
						PopUpLines(Line) = "Heat Rate Variable"
					End If
				' Types 1 to 6 and 9 describe a secondary fluid with five inputs, each shown or
				' marked missing on its own.
				Case 1, 2, 3, 4, 5, 6, 9
					If UnitsExist(SecondFlowRateUnits) Then
						Line = Line + 1
						GridLineNumb(Line) = 109
						PopUpLines(Line) = "Secondary Fluid Flow Rate= " & ToSTR(SecondFlowRate) & " " & Trim(SecondFlowRateUnits)
					ElseIf TypeFlag = 2 Then 
						Line = Line + 1
						GridLineNumb(Line) = 109
						PopUpLines(Line) = "Secondary Fluid Flow Rate= " & HE1
					End If
					If UnitsExist(SecondSpecificHeatUnits) Then
						Line = Line + 1
						GridLineNumb(Line) = 110
						PopUpLines(Line) = "Secondary Fluid Specific Heat= " & ToSTR(SecondSpecificHeat) & " " & Trim(SecondSpecificHeatUnits)
					ElseIf TypeFlag = 2 Then 
						Line = Line + 1
						GridLineNumb(Line) = 110
						PopUpLines(Line) = "Secondary Fluid Specific Heat= " & HE1
					End If
					If UnitsExist(SecondInletTempUnits) Then
						Line = Line + 1
						GridLineNumb(Line) = 111
						PopUpLines(Line) = "Secondary Fluid Inlet Temp.= " & ToSTR(SecondInletTemp) & " " & Trim(SecondInletTempUnits)
					ElseIf TypeFlag = 2 Then 
						Line = Line + 1
						GridLineNumb(Line) = 111
						PopUpLines(Line) = "Secondary Fluid Inlet Temp.= " & HE1
					End If
					If UnitsExist(SecondAreaUnits) Then
						Line = Line + 1
						GridLineNumb(Line) = 112
						PopUpLines(Line) = "Heat Transfer Area= " & ToSTR(SecondArea) & " " & Trim(SecondAreaUnits)
					ElseIf TypeFlag = 2 Then 
						Line = Line + 1
						GridLineNumb(Line) = 112
						PopUpLines(Line) = "Heat Transfer Area= " & HE1
					End If
					If UnitsExist(SecondConvCoefficientUnits) Then
						Line = Line + 1
						GridLineNumb(Line) = 113
						PopUpLines(Line) = "Overall Heat Transfer Coef.= " & ToSTR(SecondConvCoefficient) & " " & Trim(SecondConvCoefficientUnits)
					ElseIf TypeFlag = 2 Then 
						Line = Line + 1
						GridLineNumb(Line) = 113
						PopUpLines(Line) = "Overall Heat Transfer Coef.= " & HE1
					End If
			End Select
			' A design factor of 1 is the default, so the tree hides it. The grid always shows it.
			If (TypeFlag = 2) Or (DesignFactorHeatTransfer <> 1) Then
				Line = Line + 1
				GridLineNumb(Line) = 114
				PopUpLines(Line) = "Design Factor Heat Transfer= " & ToSTR(DesignFactorHeatTransfer)
			End If
						
			' The special condition is read from the parent junction. Condition 0 shows only in
			' the grid, condition 2 always shows, and any other value adds nothing.
			Select Case Parent.SpecialCondition
				Case 0
					If TypeFlag = 2 Then
						Line = Line + 1
						PopUpLines(Line) = "Special Condition: None"
						GridLineNumb(Line) = 101
					End If
				Case 2
					Line = Line + 1
					PopUpLines(Line) = "Special Condition: No Heat Transfer"
					GridLineNumb(Line) = 101
			End Select
			
		End If
		
		' With automated sizing in use, every OptimizeFlag value yields a sizing line, and any
		' value outside the three levels reads "None".
		If IsAutomatedSizingUsedAny Then
			Select Case mvarOptimizeFlag
				Case OptType.SizeCost
					Line = Line + 1
					GridLineNumb(Line) = 116
					PopUpLines(Line) = "Sizing Level= Sized"
				Case OptType.CostOnly, OptType.CostWithDiam
					Line = Line + 1
					GridLineNumb(Line) = 116
					If mvarOptimizeFlag = OptType.CostWithDiam Then
						PopUpLines(Line) = "Sizing Level= Cost Used in Sizing"
					Else
						PopUpLines(Line) = "Sizing Level= Cost Report Only"
					End If
				Case Else
					Line = Line + 1
					GridLineNumb(Line) = 116
					PopUpLines(Line) = "Sizing Level= None"
			End Select
			
		ElseIf ShowFullCostInfo Then 
			' Without sizing, only the report-only level counts as included, so the
			' cost-in-objective level reads "Not Included".
			Select Case mvarOptimizeFlag
				Case OptType.CostOnly
					Line = Line + 1
					GridLineNumb(Line) = 116
					PopUpLines(Line) = "Cost Report= Included"
				Case Else
					Line = Line + 1
					GridLineNumb(Line) = 116
					PopUpLines(Line) = "Cost Report= Not Included"
			End Select
		End If
		
		' The stored count tells callers how many slots of the returned array are filled.
		NumJctTypePopUpLines = Line
		FillJctTypePopUp = PopUpLines
		
	End Function
	
	''' <summary>
	''' CopyLevel 6 copies only the loss curve and reference density, then returns without
	''' defaulting or recalculating. If OtherJct is not a heat exchanger, nothing is copied, but the
	''' defaulting and recalculation below still run.
	''' </summary>
	Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
		
		'JctType  jctHeatExchanger (15)
		
		Dim ir As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		Dim TOldLoadFlag As Boolean
		
		' The caller's LoadFlag is saved here and restored on both exit paths.
		TOldLoadFlag = LoadFlag
		LoadFlag = True
		
		If OtherJct.JctType = JunctionTypeEnum.HEAT_EXCH Then
		
			Dim cls As CJctHeatExch = OtherJct.JHeatExch
			'.. Copy Heat Exchanger Additional Data
			If CopyLevel = 6 Then
				PressureType = cls.PressureType
				PressureUnits = cls.PressureUnits
				FlowType = cls.FlowType
				FlowUnits = cls.FlowUnits
				MaxGraphX = cls.MaxGraphX
				CurveFitType = cls.CurveFitType
				NumCurveFitConsts = cls.NumCurveFitConsts
				' NumCurveFitConsts is assigned first, so the loop copies exactly the source's
				' constant count.
				For ir = 0 To NumCurveFitConsts - 1
					mvarCurveFitConstant(ir) = cls.CurveFitConstant(ir)
				Next ir
				RefDensityType = cls.RefDensityType
				RefDensityUserValue = cls.RefDensityUserValue
				RefDensityUserUnits = cls.RefDensityUserUnits
				LoadFlag = TOldLoadFlag
				Exit Sub
			End If
			
			HexType = cls.HexType
			LossType = cls.LossType
			PressureType = cls.PressureType
			PressureUnits = cls.PressureUnits
			FlowType = cls.FlowType
			FlowUnits = cls.FlowUnits
			MaxGraphX = cls.MaxGraphX
			CurveFitType = cls.CurveFitType
			NumCurveFitConsts = cls.NumCurveFitConsts
			For ir = 0 To NumCurveFitConsts - 1
				mvarCurveFitConstant(ir) = cls.CurveFitConstant(ir)
			Next ir
			RefDensityType = cls.RefDensityType
			RefDensityUserValue = cls.RefDensityUserValue
			RefDensityUserUnits = cls.RefDensityUserUnits
			HeatRate = cls.HeatRate
			HeatRateUnits = cls.HeatRateUnits
			SecondFlowRate = cls.SecondFlowRate
			SecondFlowRateUnits = cls.SecondFlowRateUnits
			SecondSpecificHeat = cls.SecondSpecificHeat
			SecondSpecificHeatUnits = cls.SecondSpecificHeatUnits
			SecondInletTemp = cls.SecondInletTemp
			SecondInletTempUnits = cls.SecondInletTempUnits
			SecondArea = cls.SecondArea
			SecondAreaUnits = cls.SecondAreaUnits
			SecondConvCoefficient = cls.SecondConvCoefficient
			SecondConvCoefficientUnits = cls.SecondConvCoefficientUnits
			LinkThermalToHexNumber = cls.LinkThermalToHexNumber
			HeatRateRawDataFileName = cls.HeatRateRawDataFileName
			HeatRateCurveUnits = cls.HeatRateCurveUnits
			HeatRateFlowType = cls.HeatRateFlowType
			HeatRateFlowUnits = cls.HeatRateFlowUnits
			HeatRateMaxGraphX = cls.HeatRateMaxGraphX
			HeatRateCurveFitType = cls.HeatRateCurveFitType
			NumHeatRateCurveFitConsts = cls.NumHeatRateCurveFitConsts
			For ir = 0 To NumHeatRateCurveFitConsts - 1
				HeatRateCurveFitConstant(ir) = cls.HeatRateCurveFitConstant(ir)
			Next ir
			DesignFactorHeatTransfer = cls.DesignFactorHeatTransfer
			LossValueUser = cls.LossValueUser

			BaseAreaType = cls.BaseAreaType
			BaseAreaValue = cls.BaseAreaValue
			BaseAreaUnits = cls.BaseAreaUnits
			' This junction's multipliers are cleared before the source's are copied, so none of
			' its own remain. The diameter unit factor is set afterwards from the copied data.
			ClearAllLossMultipliers(False)
			mvarLossMultipliers.CopyMeFrom(cls.LossMultipliers)
			SetLossMultDiamUnitFactor()
			' Only OptimizeFlag is carried over (see CopyOptimizationData).
			CopyOptimizationData(OtherJct.JHeatExch)
			TubeInfoVersion = cls.TubeInfoVersion
			TubeMaterial = cls.TubeMaterial
			TubeSize = cls.TubeSize
			TubeType = cls.TubeType
			TubeID = cls.TubeID
			TubeIDUnits = cls.TubeIDUnits
			RoughnessDB = cls.RoughnessDB
			RoughnessType = cls.RoughnessType
			Roughness = cls.Roughness
			RoughnessUnits = cls.RoughnessUnits
			ScaleFactor = cls.ScaleFactor
			TotalNumTubes = cls.TotalNumTubes
			NumPasses = cls.NumPasses
			PctBlockedTubes = cls.PctBlockedTubes
			TubeLengthPerPass = cls.TubeLengthPerPass
			TubeLengthUnits = cls.TubeLengthUnits
			AdditionalLossFactor = cls.AdditionalLossFactor
			NumThermalHexSections = cls.NumThermalHexSections
			' This only drops the local reference to the source object.
			cls = Nothing
		
		End If
		
		' This default runs for every call except CopyLevel 6, so a junction with no loss model
		' leaves as a K model that validation flags.
		If LossType = 0 Then
			LossType = LossTypes.LossTypeK
			LossValueUser = -1 'to make sure they specify a K value at the pipe
		End If
		
		' The tube object is set up while LoadFlag is still True. LoadFlag is then forced False
		' for CalcBaseArea and UpdateLossFactor, whatever the caller's value was, before being
		' restored.
		SetupHexTubeObj()
		LoadFlag = False
		CalcBaseArea()
		
		' The loss factor is updated only when a parent junction index is set.
		If ParentJctIndex > 0 Then
			UpdateLossFactor(diaChangeEnum.diaInput)
		End If
		
		LoadFlag = TOldLoadFlag
		
	End Sub
	
	Public Sub CopyOptimizationData(ByRef OtherHEX As CJctHeatExch)
		
		'copies the optimization data to this junction
		
		If EXE_Mode Then On Error Resume Next
		
		With OtherHEX
			' OptimizeFlag is the only value this copy carries.
			mvarOptimizeFlag = .OptimizeFlag
		End With
		
	End Sub
	
	''' <summary>
	''' The junction needs exactly two pipes whose numbers have opposite signs. For example, 5 and
	''' -7 give a sign sum of 0 and pass, while 5 and 7 give 2 and fail. The zero check on pipe 1
	''' rejects 0 and 0, which also sum to 0.
	''' </summary>
	Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
		
		Dim Status As Boolean
		
		Status = True
		If Parent.NumberOfPipes <> 2 Then
			Status = False
		End If
		If System.Math.Sign(Parent.PipeNumber(1)) + System.Math.Sign(Parent.PipeNumber(2)) <> 0 Then
			Status = False
		End If
		If Parent.PipeNumber(1) = 0 Then
			Status = False
		End If
		' Keeps the stored pipe count in step with the parent on every check, whether or not the
		' check passes.
		If NumJctTypePipes <> Parent.NumberOfPipes Then
			NumJctTypePipes = Parent.NumberOfPipes
		End If
		
		mvarNumPropDefs = mvarNumPropDefs + 1
		mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
		If Status Then
			' The literal 1 equals PropDefStatusType.OK.
			mvarPropDefStatus(mvarNumPropDefs) = 1
		Else
			mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
		End If
		
		JctConnectionsOK = Status
		
	End Function
	
	''' <summary>
	''' Each entry appended here is labelled ReqData or OK, and any ReqData makes the result False.
	''' Entries follow those already counted, for example the "Pipe Connections" entry.
	''' </summary>
	Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
		
		Dim Status As Boolean
		Dim CouldntTab As Boolean
		Dim RawData As CRawDataSet
		Dim i, RawNum As Integer
		Dim RawFName As String
		
		Status = True
		
		' The "Loss Value" entry is appended before the model is known. LossType 4 relabels it,
		' and for LossType 0 or other values no status is written to it here.
		mvarNumPropDefs = mvarNumPropDefs + 1
		mvarPropDefString(mvarNumPropDefs) = "Loss Value"
		
		Select Case LossType
			Case LossTypes.LossTypeK
				If mvarUserLossValue < 0 Then
					Status = False
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
				Else
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
				End If
				
			' These models pass when there is real curve data. With CurveFitType 2, the parent's
			' raw data file must name a data set with more than one point; otherwise at least one
			' fit constant must be non-zero. For example, constants 0, 0, 0 fail.
			Case LossTypes.LossTypePressureLoss, LossTypes.LossTypeCp 'PressureLoss, NondimensionalPressureRecovery
				CouldntTab = False
				
				If CurveFitType = 2 Then 'custom data
					RawFName = Parent.RawDataFileName
					' An index above 0 means a data set with that file name was found.
					RawNum = COMPDATA.RawDataManager.GetDataSetIndex(RawFName)
					If RawNum > 0 Then
						RawData = COMPDATA.RawDataManager.RawDataSet(RawNum)
						If RawData.NumDataPoints > 1 Then
							CouldntTab = True
						End If
					End If
					
				Else 'not custom data
					For i = 0 To NumCurveFitConsts - 1
						If mvarCurveFitConstant(i) <> 0 Then
							CouldntTab = True
							Exit For
						End If
					Next i
				End If
				
				If CouldntTab = False Then
					Status = False
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
				Else
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
				End If
			Case LossTypes.LossTypeTubeBank
				mvarPropDefString(mvarNumPropDefs) = "Tube Inner Diameter"
				If TubeID <= 0 Or Not UnitsExist(TubeIDUnits) Then
					Status = False
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
				Else
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
				End If
				mvarNumPropDefs = mvarNumPropDefs + 1
				mvarPropDefString(mvarNumPropDefs) = "Roughness/Friction"
				' Roughness types 0 and 10 need units, and types 3 and 4 need a non-zero value.
				' Any other type passes.
				If (RoughnessType = 0 Or RoughnessType = 10) And Not UnitsExist(RoughnessUnits) Then
					Status = False
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
				ElseIf RoughnessType = 3 And Roughness = 0 Then 
					Status = False
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
					'friction factor
				ElseIf RoughnessType = 4 And Roughness = 0 Then 
					Status = False
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
				Else
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
				End If
				mvarNumPropDefs = mvarNumPropDefs + 1
				mvarPropDefString(mvarNumPropDefs) = "Number of Tubes and Passes"
				If TotalNumTubes <= 0 Or NumPasses <= 0 Then
					Status = False
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
				Else
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
				End If
				mvarNumPropDefs = mvarNumPropDefs + 1
				mvarPropDefString(mvarNumPropDefs) = "Percent Blocked Tubes"
				' Both ends are allowed, so 0 and 100 percent pass.
				If PctBlockedTubes < 0 Or PctBlockedTubes > 100 Then
					Status = False
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
				Else
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
				End If
				mvarNumPropDefs = mvarNumPropDefs + 1
				mvarPropDefString(mvarNumPropDefs) = "Tube Length"
				If TubeLengthPerPass <= 0 Or Not UnitsExist(TubeLengthUnits) Then
					Status = False
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
				Else
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
				End If
				
		End Select
		
		' Only the Cp model checks reference density. A user value must be positive with units,
		' and a RefDensityType outside the three cases gets no status here.
		If LossType = LossTypes.LossTypeCp Then 'Nondimensional pressure recovery
			mvarNumPropDefs = mvarNumPropDefs + 1
			mvarPropDefString(mvarNumPropDefs) = "Reference Density"
			Select Case RefDensityType
				Case refdensityEnum.NoCorrection
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
				Case refdensityEnum.WaterAtSTP
					mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
				Case refdensityEnum.UserSpecified
					If RefDensityUserValue <= 0 Or Not UnitsExist(RefDensityUserUnits) Then
						Status = False
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
					End If
			End Select
		End If
		
		' These checks match the heat transfer lines in FillJctTypePopUp, and each input counts as
		' present only when its units exist.
		If IsHeatTransferModeled Then
			Select Case HexType
				Case 0
					mvarNumPropDefs = mvarNumPropDefs + 1
					mvarPropDefString(mvarNumPropDefs) = "Heat Rate"
					If Not UnitsExist(HeatRateUnits) Then
						Status = False
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
					End If
				Case 7, 8
					mvarNumPropDefs = mvarNumPropDefs + 1
					mvarPropDefString(mvarNumPropDefs) = "Discharge Temperature"
					If Not UnitsExist(HeatRateUnits) Then
						Status = False
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
					End If
				Case 10
					mvarNumPropDefs = mvarNumPropDefs + 1
					mvarPropDefString(mvarNumPropDefs) = "Temperature Rise"
					If Not UnitsExist(HeatRateUnits) Then
						Status = False
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
					End If
				Case 11
					mvarNumPropDefs = mvarNumPropDefs + 1
					mvarPropDefString(mvarNumPropDefs) = "Enthalpy Rise"
					If Not UnitsExist(HeatRateUnits) Then
						Status = False
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
					End If
				Case 12
					mvarNumPropDefs = mvarNumPropDefs + 1
					mvarPropDefString(mvarNumPropDefs) = "Variable Heat Rate Data"
					If Not UnitsExist(HeatRateCurveUnits) Then
						Status = False
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
					End If
				Case 1, 2, 3, 4, 5, 6, 9 'Identical heat exch flow and temp
					mvarNumPropDefs = mvarNumPropDefs + 1
					mvarPropDefString(mvarNumPropDefs) = "Secondary Fluid Flow Rate"
					' A positive LinkThermalToHexNumber excuses missing secondary flow, specific
					' heat and inlet temperature. Area and coefficient are always required.
					If Not UnitsExist(SecondFlowRateUnits) And LinkThermalToHexNumber <= 0 Then
						Status = False
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
					End If
					mvarNumPropDefs = mvarNumPropDefs + 1
					mvarPropDefString(mvarNumPropDefs) = "Secondary Fluid Specific Heat"
					If Not UnitsExist(SecondSpecificHeatUnits) And LinkThermalToHexNumber <= 0 Then
						Status = False
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
					End If
					mvarNumPropDefs = mvarNumPropDefs + 1
					mvarPropDefString(mvarNumPropDefs) = "Secondary Fluid Inlet Temp."
					If Not UnitsExist(SecondInletTempUnits) And LinkThermalToHexNumber <= 0 Then
						Status = False
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
					End If
					mvarNumPropDefs = mvarNumPropDefs + 1
					mvarPropDefString(mvarNumPropDefs) = "Heat Transfer Area"
					If Not UnitsExist(SecondAreaUnits) Then
						Status = False
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
					End If
					mvarNumPropDefs = mvarNumPropDefs + 1
					mvarPropDefString(mvarNumPropDefs) = "Overall Heat Transfer Coef."
					If Not UnitsExist(SecondConvCoefficientUnits) Then
						Status = False
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
					Else
						mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
					End If
			End Select
			mvarNumPropDefs = mvarNumPropDefs + 1
			mvarPropDefString(mvarNumPropDefs) = "Design Factor Heat Transfer"
			' The design factor must be positive, so 0 or a negative value fails.
			If DesignFactorHeatTransfer <= 0 Then
				Status = False
				mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
			Else
				mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
			End If
		End If
		
		' Base area types 2 and 3 need a positive value and units. Types 0, 1, 4 and 5 take the area
		' from a connected pipe and are not checked.
		If mvarBaseAreaType = 2 Or mvarBaseAreaType = 3 Then
			mvarNumPropDefs = mvarNumPropDefs + 1
			mvarPropDefString(mvarNumPropDefs) = "Base Area"
			If mvarBaseAreaValue <= 0 Or Not UnitsExist(mvarBaseAreaUnits) Then
				Status = False
				mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
			Else
				mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
			End If
		End If
		
		' A link is valid only when WORKMOD.JctIndexFromTag finds a junction for the tag. A result
		' of 0 fails the entry.
		If LinkThermalToHexNumber > 0 Then
			mvarNumPropDefs = mvarNumPropDefs + 1
			mvarPropDefString(mvarNumPropDefs) = "Thermal Link to Heat Exchanger"
			If WORKMOD.JctIndexFromTag(LinkThermalToHexNumber) = 0 Then
				Status = False
				mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.ReqData
			Else
				mvarPropDefStatus(mvarNumPropDefs) = PropDefStatusType.OK
			End If
		End If
		
		' False if any entry above was marked ReqData.
		JctPropertiesOK = Status
		
	End Function
	
End Class
