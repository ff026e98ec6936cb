Option Compare Text


Partial Module COMPDATA

#Region " Output Formatting param structure "

	''' <summary>
	''' Report layout settings. Each NumXxxParamsUsed count is the highest index used in the
	''' matching DisplayOrderXxx array; the arrays are read from index 1 upward. Arrays are
	''' reference types inside this value type, so CopyMeFrom is the way to get an independent copy.
	''' </summary>
	Structure OutputStyle
		' Number of parameters a table offers: the top index of its parameter array, as sized by
		' SetUpOutputParamObjects.
		ReadOnly Property NumPipeParams() As Integer
			Get
				Return UBound(PipeOutputParams)
			End Get
		End Property
		ReadOnly Property NumJctParams() As Integer
			Get
				Return UBound(JctOutputParams)
			End Get
		End Property
		ReadOnly Property NumPumpSumParams() As Integer
			Get
				Return UBound(PumpSumOutputParams)
			End Get
		End Property
		ReadOnly Property NumValveSumParams() As Integer
			Get
				Return UBound(ValveSumOutputParams)
			End Get
		End Property
		ReadOnly Property NumHexSumParams() As Integer
			Get
				Return UBound(HexSumOutputParams)
			End Get
		End Property
		ReadOnly Property NumTankSumParams() As Integer
			Get
				Return UBound(TankSumOutputParams)
			End Get
		End Property
		ReadOnly Property NumPipeOptParams() As Integer
			Get
				Return UBound(PipeOptOutputParams)
			End Get
		End Property
		ReadOnly Property NumPipeHTParams() As Integer
			Get
				Return UBound(PipeHTOutputParams)
			End Get
		End Property
		ReadOnly Property NumSlurryParams() As Integer
			Get
				Return UBound(SlurryOutputParams)
			End Get
		End Property
		Dim NumPipeParamsUsed As Integer
		Dim DisplayOrderPipe() As OutputDisplayStruct  'stores data directly from spec'd from user, not going to hold void param in array
		Dim NumJctParamsUsed As Integer
		Dim DisplayOrderJct() As OutputDisplayStruct
		Dim NumPipeTransParamsUsed As Integer
		Dim DisplayOrderPipeTrans() As OutputDisplayStruct
		Dim NumJctTransParamsUsed As Integer
		Dim DisplayOrderJctTrans() As OutputDisplayStruct
		Dim NumPumpSumParamsUsed As Integer
		Dim DisplayOrderPumpSum() As OutputDisplayStruct
		Dim NumValveSumParamsUsed As Integer
		Dim DisplayOrderValveSum() As OutputDisplayStruct
		Dim NumHexSumParamsUsed As Integer
		Dim DisplayOrderHexSum() As OutputDisplayStruct
		Dim NumTankSumParamsUsed As Integer
		Dim DisplayOrderTankSum() As OutputDisplayStruct
		Dim NumPumpTransSumParamsUsed As Integer		   'transpose option
		Dim DisplayOrderPumpTrans() As OutputDisplayStruct
		Dim NumValveTransSumParamsUsed As Integer
		Dim DisplayOrderValveTrans() As OutputDisplayStruct
		Dim NumHexTransSumParamsUsed As Integer
		Dim DisplayOrderHexTrans() As OutputDisplayStruct
		Dim NumTankTransSumParamsUsed As Integer
		Dim DisplayOrderTankTrans() As OutputDisplayStruct
		Dim NumPipeOptParamsUsed As Integer
		Dim DisplayOrderPipeOpt() As OutputDisplayStruct
		Dim NumCostReportParamsUsed As Integer
		Dim DisplayOrderCostReport() As OutputDisplayStruct
		Dim NumPipeHTParamsUsed As Integer
		Dim DisplayOrderPipeHT() As OutputDisplayStruct
		Dim NumPipeInternalParamsUsed As Integer
		Dim DisplayOrderPipeInternal() As OutputDisplayStruct
		Dim NumSlurryParamsUsed As Integer
		Dim DisplayOrderSlurry() As OutputDisplayStruct
		Dim NumSlurryTransParamsUsed As Integer
		Dim DisplayOrderSlurryTrans() As OutputDisplayStruct
		Dim NumForceSumParamsUsed As Integer
		Dim DisplayOrderForceSum() As OutputDisplayStruct

		Dim Digits As Integer			 'Digits # formatting and display parameters
		Dim OutputToPrinter As Integer   'printer output
		Dim OutputToFile As Integer		 'text file output
		Dim Title As String				'file name
		Dim OutputReference As String    'any reference info user wants to save in file
		Dim AutoTransfer As Integer      'Automatically transfer valves to Pressure and Flow sources and ends
		Dim XferValveState As Integer
		Dim SaveModel As Integer         'Save model output file
		Dim DecAlign As Integer          'Decimal alignment
		Dim Limit As Integer             'Limit size
		Dim Exponential As Integer       'Exponential notation
		Dim WrapHeaders As Integer        'wrap column headers
		Dim ShowOptOnly As Integer        ' show results for optimized pipes and pumps only
		Dim HighlightOpt As Integer       ' highlight the results for optimized pipes and pump only
		Dim DontShowZeroCost As Integer   ' don't show pipes that have zero cost'
		Dim GroupPipeCosts As Integer     'group pipe costs by type
		Dim ShowSubTotalsOnly As Integer   'show subtotals by group only
		Dim UnitStyle As Integer
		Dim SubtotalNumDecimal As Integer
		Dim ItemsNumDecimal As Integer
		Dim TimeFormat As String
		Dim TimeFormatIndex As Integer
		Dim TitleFileName As Integer
		Dim IterToler As Integer          'Solution Tolerance 
		Dim ModFluid As Integer
		Dim OverallPTF As Integer         'show Overall pressure that takes into account direction too
		Dim PumpDetail As Integer         'show detailed pump losses for non-optimized pumps
		Dim ValveDetail As Integer        'show detailed valve output
		Dim HexDetail As Integer          'show detailed Hex output
		Dim TankDetail As Integer         'show detailed Tank output
		Dim BalanceDetail As Integer      'show flow continuity checking at junctions
		Dim DetailedOptControls As Integer 'show control parameters for optimization, NPSHa, etc.
		Dim IsThereOutput As Integer
		Dim JustLoaded As Integer
		Dim ViewWhichForm As Integer
		Dim NeedToCheckChildOutput As Boolean
		Dim ShowControlValves As Integer
		Dim ShowReliefValves As Integer
		Dim ShowCheckValves As Integer
		Dim ShowRegularValves As Integer
		Dim ShowThreeWayValves As Integer
		Dim DesignAlertReverseColors As Boolean		 '    True = reverse colors for shading 
		Dim DesignAlertBackColor As Drawing.Color		' back color for convential 
		Dim DesignAlertForeColor As Drawing.Color	'   text color for convential 
		Dim MultiScenDisplay As Integer
		Dim HeaderColor As Drawing.Color
		Dim FixedColColor As Drawing.Color
		Dim ShowGridsBW As Boolean
		Dim ShowResultsDiagCol As Integer
		Dim NFPAGroupName As String  'CostReport  ' auto fill tank min vol based on fluid & NFPA rating, C1report only
		Dim MaxMinTransientType As Integer
		Dim MaxMesagesPerJct As Integer
		Dim ForceIncFriction As Boolean
		Dim ForceIncMomemtum As Boolean

		Sub Initialize()
		End Sub

		''' <summary>
		''' Fields are copied one by one rather than by assigning the whole structure, because plain
		''' structure assignment would leave both copies sharing the same DisplayOrder arrays. ByRef
		''' passes the source without copying this large structure; the method only reads it.
		''' </summary>
		Sub CopyMeFrom(ByRef OtherOutputStyle As OutputStyle)
			Initialize()
			NumPipeParamsUsed = OtherOutputStyle.NumPipeParamsUsed
			' ReDim allocates a new array, dropping whatever this instance held, so later edits to
			' either copy do not reach the other. A count of 3 gives indices 0 to 3, and entries 1
			' to 3 are filled.
			ReDim DisplayOrderPipe(OtherOutputStyle.NumPipeParamsUsed)
			Dim Index As Integer
			' The copy starts at 1, so element 0 of every DisplayOrder array keeps its default
			' value. The source array must have at least Num+1 elements, or reading it raises an
			' IndexOutOfRangeException. With a count of 0 the loop does not run and the result is
			' a single default element.
			For Index = 1 To OtherOutputStyle.NumPipeParamsUsed
				DisplayOrderPipe(Index) = OtherOutputStyle.DisplayOrderPipe(Index)
			Next
			NumJctParamsUsed = OtherOutputStyle.NumJctParamsUsed
			ReDim DisplayOrderJct(OtherOutputStyle.NumJctParamsUsed)
			For Index = 1 To OtherOutputStyle.NumJctParamsUsed
				DisplayOrderJct(Index) = OtherOutputStyle.DisplayOrderJct(Index)
			Next
			NumPipeTransParamsUsed = OtherOutputStyle.NumPipeTransParamsUsed
			ReDim DisplayOrderPipeTrans(OtherOutputStyle.NumPipeTransParamsUsed)
			For Index = 1 To OtherOutputStyle.NumPipeTransParamsUsed
				DisplayOrderPipeTrans(Index) = OtherOutputStyle.DisplayOrderPipeTrans(Index)
			Next
			NumJctTransParamsUsed = OtherOutputStyle.NumJctTransParamsUsed
			ReDim DisplayOrderJctTrans(OtherOutputStyle.NumJctTransParamsUsed)
			For Index = 1 To OtherOutputStyle.NumJctTransParamsUsed
				DisplayOrderJctTrans(Index) = OtherOutputStyle.DisplayOrderJctTrans(Index)
			Next
			NumPumpSumParamsUsed = OtherOutputStyle.NumPumpSumParamsUsed
			ReDim DisplayOrderPumpSum(OtherOutputStyle.NumPumpSumParamsUsed)
			For Index = 1 To OtherOutputStyle.NumPumpSumParamsUsed
				DisplayOrderPumpSum(Index) = OtherOutputStyle.DisplayOrderPumpSum(Index)
			Next
			NumValveSumParamsUsed = OtherOutputStyle.NumValveSumParamsUsed
			ReDim DisplayOrderValveSum(OtherOutputStyle.NumValveSumParamsUsed)
			For Index = 1 To OtherOutputStyle.NumValveSumParamsUsed
				DisplayOrderValveSum(Index) = OtherOutputStyle.DisplayOrderValveSum(Index)
			Next
			NumHexSumParamsUsed = OtherOutputStyle.NumHexSumParamsUsed
			ReDim DisplayOrderHexSum(OtherOutputStyle.NumHexSumParamsUsed)
			For Index = 1 To OtherOutputStyle.NumHexSumParamsUsed
				DisplayOrderHexSum(Index) = OtherOutputStyle.DisplayOrderHexSum(Index)
			Next
			NumTankSumParamsUsed = OtherOutputStyle.NumTankSumParamsUsed
			ReDim DisplayOrderTankSum(OtherOutputStyle.NumTankSumParamsUsed)
			For Index = 1 To OtherOutputStyle.NumTankSumParamsUsed
				DisplayOrderTankSum(Index) = OtherOutputStyle.DisplayOrderTankSum(Index)
			Next
			NumPumpTransSumParamsUsed = OtherOutputStyle.NumPumpTransSumParamsUsed
			ReDim DisplayOrderPumpTrans(OtherOutputStyle.NumPumpTransSumParamsUsed)
			For Index = 1 To OtherOutputStyle.NumPumpTransSumParamsUsed
				DisplayOrderPumpTrans(Index) = OtherOutputStyle.DisplayOrderPumpTrans(Index)
			Next
			NumValveTransSumParamsUsed = OtherOutputStyle.NumValveTransSumParamsUsed
			ReDim DisplayOrderValveTrans(OtherOutputStyle.NumValveTransSumParamsUsed)
			For Index = 1 To OtherOutputStyle.NumValveTransSumParamsUsed
				DisplayOrderValveTrans(Index) = OtherOutputStyle.DisplayOrderValveTrans(Index)
			Next
			NumHexTransSumParamsUsed = OtherOutputStyle.NumHexTransSumParamsUsed
			ReDim DisplayOrderHexTrans(OtherOutputStyle.NumHexTransSumParamsUsed)
			For Index = 1 To OtherOutputStyle.NumHexTransSumParamsUsed
				DisplayOrderHexTrans(Index) = OtherOutputStyle.DisplayOrderHexTrans(Index)
			Next
			NumTankTransSumParamsUsed = OtherOutputStyle.NumTankTransSumParamsUsed
			ReDim DisplayOrderTankTrans(OtherOutputStyle.NumTankTransSumParamsUsed)
			For Index = 1 To OtherOutputStyle.NumTankTransSumParamsUsed
				DisplayOrderTankTrans(Index) = OtherOutputStyle.DisplayOrderTankTrans(Index)
			Next
			NumPipeOptParamsUsed = OtherOutputStyle.NumPipeOptParamsUsed
			ReDim DisplayOrderPipeOpt(OtherOutputStyle.NumPipeOptParamsUsed)
			For Index = 1 To OtherOutputStyle.NumPipeOptParamsUsed
				DisplayOrderPipeOpt(Index) = OtherOutputStyle.DisplayOrderPipeOpt(Index)
			Next
			NumCostReportParamsUsed = OtherOutputStyle.NumCostReportParamsUsed
			ReDim DisplayOrderCostReport(OtherOutputStyle.NumCostReportParamsUsed)
			For Index = 1 To OtherOutputStyle.NumCostReportParamsUsed
				DisplayOrderCostReport(Index) = OtherOutputStyle.DisplayOrderCostReport(Index)
			Next
			NumPipeHTParamsUsed = OtherOutputStyle.NumPipeHTParamsUsed
			ReDim DisplayOrderPipeHT(OtherOutputStyle.NumPipeHTParamsUsed)
			For Index = 1 To OtherOutputStyle.NumPipeHTParamsUsed
				DisplayOrderPipeHT(Index) = OtherOutputStyle.DisplayOrderPipeHT(Index)
			Next
			NumPipeInternalParamsUsed = OtherOutputStyle.NumPipeInternalParamsUsed
			DisplayOrderPipeInternal = OtherOutputStyle.DisplayOrderPipeInternal
			NumPipeInternalParamsUsed = OtherOutputStyle.NumPipeInternalParamsUsed
			' This ReDim replaces the array assigned two lines up with a new one of the same
			' length, so the filled array is not shared with the source.
			ReDim DisplayOrderPipeInternal(OtherOutputStyle.NumPipeInternalParamsUsed)
			For Index = 1 To OtherOutputStyle.NumPipeInternalParamsUsed
				DisplayOrderPipeInternal(Index) = OtherOutputStyle.DisplayOrderPipeInternal(Index)
			Next
			NumSlurryParamsUsed = OtherOutputStyle.NumSlurryParamsUsed
			ReDim DisplayOrderSlurry(OtherOutputStyle.NumSlurryParamsUsed)
			For Index = 1 To OtherOutputStyle.NumSlurryParamsUsed
				DisplayOrderSlurry(Index) = OtherOutputStyle.DisplayOrderSlurry(Index)
			Next
			NumSlurryTransParamsUsed = OtherOutputStyle.NumSlurryTransParamsUsed
			ReDim DisplayOrderSlurryTrans(OtherOutputStyle.NumSlurryTransParamsUsed)
			For Index = 1 To OtherOutputStyle.NumSlurryTransParamsUsed
				DisplayOrderSlurryTrans(Index) = OtherOutputStyle.DisplayOrderSlurryTrans(Index)
			Next
			NumForceSumParamsUsed = OtherOutputStyle.NumForceSumParamsUsed
			ReDim DisplayOrderForceSum(OtherOutputStyle.NumForceSumParamsUsed)
			For Index = 1 To OtherOutputStyle.NumForceSumParamsUsed
				DisplayOrderForceSum(Index) = OtherOutputStyle.DisplayOrderForceSum(Index)
			Next
			' The remaining fields are value types or strings. Assigning them copies the value or
			' shares an immutable string, so no deeper copy is needed.
			Digits = OtherOutputStyle.Digits
			OutputToPrinter = OtherOutputStyle.OutputToPrinter
			OutputToFile = OtherOutputStyle.OutputToFile
			Title = OtherOutputStyle.Title
			OutputReference = OtherOutputStyle.OutputReference
			AutoTransfer = OtherOutputStyle.AutoTransfer
			XferValveState = OtherOutputStyle.XferValveState
			SaveModel = OtherOutputStyle.SaveModel
			DecAlign = OtherOutputStyle.DecAlign
			Limit = OtherOutputStyle.Limit
			Exponential = OtherOutputStyle.Exponential
			WrapHeaders = OtherOutputStyle.WrapHeaders
			ShowOptOnly = OtherOutputStyle.ShowOptOnly
			HighlightOpt = OtherOutputStyle.HighlightOpt
			DontShowZeroCost = OtherOutputStyle.DontShowZeroCost
			GroupPipeCosts = OtherOutputStyle.GroupPipeCosts
			ShowSubTotalsOnly = OtherOutputStyle.ShowSubTotalsOnly
			UnitStyle = OtherOutputStyle.UnitStyle
			SubtotalNumDecimal = OtherOutputStyle.SubtotalNumDecimal
			ItemsNumDecimal = OtherOutputStyle.ItemsNumDecimal
			TimeFormat = OtherOutputStyle.TimeFormat
			TimeFormatIndex = OtherOutputStyle.TimeFormatIndex
			TitleFileName = OtherOutputStyle.TitleFileName
			IterToler = OtherOutputStyle.IterToler
			ModFluid = OtherOutputStyle.ModFluid
			OverallPTF = OtherOutputStyle.OverallPTF
			PumpDetail = OtherOutputStyle.PumpDetail
			ValveDetail = OtherOutputStyle.ValveDetail
			HexDetail = OtherOutputStyle.HexDetail
			TankDetail = OtherOutputStyle.TankDetail
			BalanceDetail = OtherOutputStyle.BalanceDetail
			DetailedOptControls = OtherOutputStyle.DetailedOptControls
			IsThereOutput = OtherOutputStyle.IsThereOutput
			JustLoaded = OtherOutputStyle.JustLoaded
			ViewWhichForm = OtherOutputStyle.ViewWhichForm
			NeedToCheckChildOutput = OtherOutputStyle.NeedToCheckChildOutput
			ShowControlValves = OtherOutputStyle.ShowControlValves
			ShowReliefValves = OtherOutputStyle.ShowReliefValves
			ShowCheckValves = OtherOutputStyle.ShowCheckValves
			ShowRegularValves = OtherOutputStyle.ShowRegularValves
			ShowThreeWayValves = OtherOutputStyle.ShowThreeWayValves
			MultiScenDisplay = OtherOutputStyle.MultiScenDisplay
			DesignAlertReverseColors = OtherOutputStyle.DesignAlertReverseColors
			' Drawing.Color is a structure, so these assignments copy the color value rather than
			' sharing it.
			DesignAlertBackColor = OtherOutputStyle.DesignAlertBackColor
			DesignAlertForeColor = OtherOutputStyle.DesignAlertForeColor
			HeaderColor = OtherOutputStyle.HeaderColor
			FixedColColor = OtherOutputStyle.FixedColColor
			ShowGridsBW = OtherOutputStyle.ShowGridsBW
			ShowResultsDiagCol = OtherOutputStyle.ShowResultsDiagCol
			NFPAGroupName = OtherOutputStyle.NFPAGroupName
			MaxMinTransientType = OtherOutputStyle.MaxMinTransientType
			MaxMesagesPerJct = OtherOutputStyle.MaxMesagesPerJct
			ForceIncFriction = OtherOutputStyle.ForceIncFriction
			ForceIncMomemtum = OtherOutputStyle.ForceIncMomemtum
		End Sub

	End Structure

#End Region

#Region " PFA portion of the PressureFlowAnalysis Structure "
	''' <summary>
	''' Pulsation analysis settings and their results table. DataTableForPFA is a reference inside a
	''' value type, so assigning one structure to another shares the table; CopyMeFrom gives each
	''' copy its own.
	''' </summary>
	Structure PFAParamsStruct
		Dim PFAPulseLocationTag As Integer
		Dim PFAPulseLocationJctIndex As Integer
		Dim PFAPulseStartTime As Single
		Dim PFAPulseStartTimeUnits As String
		Dim PFAPulseMagnitudeType As Integer	'1 = % change
		Dim PFAUserPulseMagnitudeValue As Single
		Dim PFAPulseMagnitudeUnits As String
		Dim PFAPulseMagnitudeValue As Single
		Dim PFAPulseSource As PFAPulseSourceEnum
		Dim PFAPumpNumHeads As Integer
		Dim PFAPumpSpeed As Single		' rpm
		Dim PFAPumpSpeedBuffer As Single		' rpm
		Dim PFAUseFiltering As Boolean
		Dim PFAFilterType As Integer		  ' 1=bessel, 2=butterworth, 3=chebyshev
		Dim PFAFilterOrder As Integer
		Dim PFAFilterRipple As Single
		Dim PFACutoffFequencyType As pfacutofftypeEnum
		Dim PFACutoffFrequency As Single  ' for when using high-pass or low-pass filtering
		Dim PFAPumpMinRPM As Single
		Dim PFAPumpMinRPMUnits As String
		Dim PFAPumpBore As Single
		Dim PFAPumpBoreUnits As String
		Dim PFAPumpStroke As Single
		Dim PFAPumpStrokeUnits As String
		Dim PFAPumpRodLength As Single
		Dim PFAPumpRodLengthUnits As String
		Dim PFAPumpClearance As Single
		Dim PFAPumpClearanceUnits As String
		Dim PFAPumpSuctionPress As Single
		Dim PFAPumpSuctionPressUnits As String
		Dim PFAPumpDischargePress As Single
		Dim PFAPumpDischargePressUnits As String
		Dim PFAPhaseLag As Single		' ignore for now for release one
		Dim PFAScenarioRPM As Single	' used to determine allowed RPMs for Pump in this scenario
		Dim DataTableForPFA As System.Data.DataTable
		Dim PFAGraphFrequencyResolution As String
		Dim PFASteadyStatePulsationTolerance As Single
		Dim PFAStepsToEliminateWHTransients As Integer

		Sub Initialize()
		End Sub
		''' <summary>
		''' Builds the frequency results table on the first call. Later calls keep the same table
		''' object and its columns and only remove the rows.
		''' </summary>
		Friend Sub InitializeDataTable()
			If DataTableForPFA Is Nothing Then		  'only on the first time
				' Frequency and Pump Speed hold Double values, User Selected holds Boolean, and
				' the rest hold Int32. Values of other types are converted or rejected when a row
				' is set.
				Dim Frequency As New System.Data.DataColumn("Frequency", GetType(System.Double))
				Dim PumpRPM As New System.Data.DataColumn("Pump Speed", GetType(System.Double))
				Dim UserSelected As New System.Data.DataColumn("User Selected", GetType(System.Boolean))
				Dim RowPoint As New System.Data.DataColumn("Row", GetType(System.Int32))
				Dim ColumnPoint As New System.Data.DataColumn("Column", GetType(System.Int32))
				Dim Pipe As New System.Data.DataColumn("Pipe", GetType(System.Int32))
				Dim Sect As New System.Data.DataColumn("Section", GetType(System.Int32))
				Dim PointIndex As New System.Data.DataColumn("Point Index", GetType(System.Int32))

				' Columns are added in this order, so their ordinal positions run from 0 for
				' Frequency to 7 for Point Index. Reordering these lines changes any lookup made
				' by position rather than by name.
				DataTableForPFA = New System.Data.DataTable
				DataTableForPFA.Columns.Add(Frequency)
				DataTableForPFA.Columns.Add(PumpRPM)
				DataTableForPFA.Columns.Add(UserSelected)
				DataTableForPFA.Columns.Add(RowPoint)
				DataTableForPFA.Columns.Add(ColumnPoint)
				DataTableForPFA.Columns.Add(Pipe)
				DataTableForPFA.Columns.Add(Sect)
				DataTableForPFA.Columns.Add(PointIndex)
			Else
				' Clear removes all rows but keeps the columns, so a second call does not try to
				' add columns that already exist, which would throw a DuplicateNameException.
				DataTableForPFA.Clear()
			End If

		End Sub
		''' <summary>
		''' The table is replaced by a copy near the end, after the scalar fields. Until then it
		''' holds only the empty table that InitializeDataTable leaves.
		''' </summary>
		Sub CopyMeFrom(ByRef OtherPFAParamStruct As PFAParamsStruct)
			' InitializeDataTable runs first unless this instance already holds the source's own
			' table, whose rows must be kept for the copy made below.
			If DataTableForPFA IsNot OtherPFAParamStruct.DataTableForPFA Then InitializeDataTable()
			PFAPulseLocationTag = OtherPFAParamStruct.PFAPulseLocationTag
			PFAPulseLocationJctIndex = OtherPFAParamStruct.PFAPulseLocationJctIndex
			PFAPulseStartTime = OtherPFAParamStruct.PFAPulseStartTime
			PFAPulseStartTimeUnits = OtherPFAParamStruct.PFAPulseStartTimeUnits
			PFAPulseMagnitudeType = OtherPFAParamStruct.PFAPulseMagnitudeType
			PFAUserPulseMagnitudeValue = OtherPFAParamStruct.PFAUserPulseMagnitudeValue
			PFAPulseMagnitudeUnits = OtherPFAParamStruct.PFAPulseMagnitudeUnits
			PFAPulseMagnitudeValue = OtherPFAParamStruct.PFAPulseMagnitudeValue
			PFAPulseSource = OtherPFAParamStruct.PFAPulseSource
			PFAPumpNumHeads = OtherPFAParamStruct.PFAPumpNumHeads
			PFAPumpSpeed = OtherPFAParamStruct.PFAPumpSpeed
			PFAPumpSpeedBuffer = OtherPFAParamStruct.PFAPumpSpeedBuffer
			PFAUseFiltering = OtherPFAParamStruct.PFAUseFiltering
			PFAFilterType = OtherPFAParamStruct.PFAFilterType
			PFAFilterOrder = OtherPFAParamStruct.PFAFilterOrder
			PFAFilterRipple = OtherPFAParamStruct.PFAFilterRipple
			PFACutoffFequencyType = OtherPFAParamStruct.PFACutoffFequencyType
			PFACutoffFrequency = OtherPFAParamStruct.PFACutoffFrequency
			PFAPumpMinRPM = OtherPFAParamStruct.PFAPumpMinRPM
			PFAPumpMinRPMUnits = OtherPFAParamStruct.PFAPumpMinRPMUnits
			PFAPumpBore = OtherPFAParamStruct.PFAPumpBore
			PFAPumpBoreUnits = OtherPFAParamStruct.PFAPumpBoreUnits
			PFAPumpStroke = OtherPFAParamStruct.PFAPumpStroke
			PFAPumpStrokeUnits = OtherPFAParamStruct.PFAPumpStrokeUnits
			PFAPumpRodLength = OtherPFAParamStruct.PFAPumpRodLength
			PFAPumpRodLengthUnits = OtherPFAParamStruct.PFAPumpRodLengthUnits
			PFAPumpClearance = OtherPFAParamStruct.PFAPumpClearance
			PFAPumpClearanceUnits = OtherPFAParamStruct.PFAPumpClearanceUnits
			PFAPumpSuctionPress = OtherPFAParamStruct.PFAPumpSuctionPress
			PFAPumpSuctionPressUnits = OtherPFAParamStruct.PFAPumpSuctionPressUnits
			PFAPumpDischargePress = OtherPFAParamStruct.PFAPumpDischargePress
			PFAPumpDischargePressUnits = OtherPFAParamStruct.PFAPumpDischargePressUnits
			PFAPhaseLag = OtherPFAParamStruct.PFAPhaseLag
			PFASteadyStatePulsationTolerance = OtherPFAParamStruct.PFASteadyStatePulsationTolerance
			PFAStepsToEliminateWHTransients = OtherPFAParamStruct.PFAStepsToEliminateWHTransients
			PFAScenarioRPM = OtherPFAParamStruct.PFAScenarioRPM
			' Copy duplicates both the schema and the rows, so this instance gets its own table
			' instead of sharing the source's. It raises a NullReferenceException if the source
			' table was never created, so InitializeDataTable must have run on the source first.
			' This replaces the table that InitializeDataTable set up above.
			DataTableForPFA = OtherPFAParamStruct.DataTableForPFA.Copy
			' Copy keeps the source rows' Added or Modified states; AcceptChanges marks every row
			' Unchanged, so the copy starts with no pending changes.
			DataTableForPFA.AcceptChanges()
			PFAGraphFrequencyResolution = OtherPFAParamStruct.PFAGraphFrequencyResolution
		End Sub
	End Structure
#End Region

	''' <summary>
	''' Defaults used when new pipes and other items are entered. PreferredUnits has no elements
	''' until Initialize is called.
	''' </summary>
	Structure ParameterSpecs
		Dim UseLastPipeAsDefault As Integer	   ' use last pipe information as default for subsequent pipes
		Dim DefaultMaterial As String
		Dim LossType As Integer								' loss type 
		Dim ElevationSpecified As Integer
		Dim DefaultElevation As Single
		Dim DefaultElevationUnits As String
		Dim PressureType As Integer   'pipe friction pressure reference:
		Dim FlowType As Integer  'pipe friction flow reference
		Dim UnitSystem As Integer
		Dim PreferredUnits() As String	'strArray
		Dim SIDefault As Boolean
		Dim DesignFactorPipe As Single				'   safety factor for hyrodstatic pipe thickness calculations
		Dim DesignFactorPipeLosses As Single   '   safety factor for losses and velocity check
		Dim DesignFactorJct As Single				 '   for friction, flow, PTF through joints
		Dim DesignFactorPump As Single			  '   for friction, flow, PTF through joints
		Dim DesignFactorHeatTransfer As Single
		Dim Highlight As Integer				'   whether to highlight
		Dim TankDefaultUseElevation As Integer
		Dim LastMaterial As String
		Dim LastSize As String
		Dim LastType As String
		Dim LastElevation As Single
		Dim LastElevationUnits As String
		'Unit filter passed back for windows not dervied from dlgunitform
		Dim UnitFilter As unitcommonlevelEnum
		'Unit industry passed back for windows not derived from dlgunitform
		Dim UnitIndustries As List(Of Integer)
		Sub Initialize()
			' An upper bound of 40 gives 41 entries, indices 0 to 40, each Nothing until set. Any
			' earlier contents are discarded.
			ReDim PreferredUnits(40)
			' This replaces the list reference. Copies of the structure made earlier keep the old
			' list.
			UnitIndustries = New List(Of Integer)
		End Sub

	End Structure

#Region "Structure for defaults for entire workspace"
	Partial Structure WorkspaceInfo
		Dim GridSizeIndex As Integer
		Dim ShowGrid As Boolean
		Dim GridLineStyle As Integer
		Dim SnapToGrid As Integer
		'links & icons
		Dim PipeDrawMode As PipeDrawModeEnum
		Dim PipeLineThickness As Integer
		Dim ReverseCTRL As Integer
		Dim VaryThickness As Integer
		''' <summary>
		''' Sized 3 by 3 in Initialize. Any code that reads it before Initialize gets Nothing.
		''' </summary>
		Dim DiaThickValues(,) As Single	'2-d array of dia, thick, color key, range low, high
		Dim DiaThickUnits As String
		Dim ClosedPipeStyle As Drawing2D.DashStyle
		Dim ArrowsOnPipes As Integer
		Dim AutoAdjust As Boolean
		Dim JctIconStyle As JctIconStyleEnum
		Dim JunctionIconSize As Integer
		Dim JctLabelLoc As Integer
		Dim ShowClosedJctBorder As Integer
		Dim AutoIncPipeLabel As Integer ' when duplicating pipe give incrementing name 
		Dim AutoIncJctLabel As Integer ' when duplicating junction  give incrementing name 
		Dim ShowNameNum As Integer ' display names or numbers'
		Dim UseShiftForLabelDrags As Integer 'causes pipe to be disconnected when dragging from keypad
		Dim PipeLabelColor As System.Drawing.Color
		Dim JctLabelColor As System.Drawing.Color
		Dim WorkspaceBaseColor As Drawing.Color
		Dim WorkspaceChildColor As Drawing.Color
		Dim WorkspaceGrandChildColor As Drawing.Color
		Dim WorkspaceOptimizedColor As Drawing.Color
		Dim UndefinedColor As Drawing.Color
		Dim PipeColor As Drawing.Color
		Dim SelectColor As Drawing.Color
		Dim ClosedJctColor As Drawing.Color
		Dim GridColor As Drawing.Color
		Dim Font As System.Drawing.Font
		Dim InflowSymbol As Char
		Dim OutflowSymbol As Char
		Dim ClosedPipeSymbol As Char
		Dim ClosedJctSymbol As Char
		Dim TransientSpecialConditionSymbol As Char
		Dim TransientExistsSymbol As Char
		Dim InfinitePipeSpecialConditionSymbol As Char
		Dim GSCVariable As Char
		Dim GSCGoal As Char
		Dim ReverseSelectBehavior As Integer		  ' changes way selecting  works to makes flow easier when diagramming
		Dim Popup As Boolean
		Dim BackgroundPictureScaling As Single
		Dim UseFlowSymbols As Integer  'boolean
		Dim UseClosedSymbols As Integer  'boolean
		Dim ForceUpdateConnections As Integer    'force update of connectivity whenever there's a change to the number of soruces or ends 
		Dim MaxDiameter As Single  'used when settting up pipeline
		Dim MinDiameter As Single
		''' <summary>
		''' Sized to 101 entries in Initialize.
		''' </summary>
		Dim ColorArray() As Integer	'indexes into ColorRGB index
		Dim ColorKey As Integer
		Dim ColorOffSet As Integer     '0 if use negative numbers when dia smaller than reference
		'0 = color only, 1 = lower 1/2 bright on narrowest end, 2 = lower 1/2 bright on largest end
		'store color values in color array. It holds the rgb value of current color scheme (0 based)
		Dim ColorRGB() As Double
		''' <summary>
		''' Sets array sizes and the font. Without this call the arrays are Nothing and Font is
		''' unset, so indexing them fails. Calling it again replaces all four values and drops the
		''' earlier array contents.
		''' </summary>
		Sub Initialize()
			' Upper bounds of 2 and 2 give a 3 by 3 array, 9 Single values, all 0 until filled.
			ReDim DiaThickValues(2, 2)	 'smallestDia, smallest thick, category1  , greatest dia, greatest thick, category 2 ... last is range category
			' An upper bound of 100 gives 101 entries, indices 0 to 100.
			ReDim ColorArray(100)	'index into color RGB array
			' An upper bound of 3 gives four entries, indices 0 to 3.
			ReDim ColorRGB(3)			 '0 = high for smallest dia value, 1 = low for largest dia
			' The Font(String, Single) constructor measures the size in points, so this is 8 point
			' Arial. Each call creates a new Font object.
			Font = New System.Drawing.Font("Arial", 8)
		End Sub
	End Structure 'structure to store session variables
#End Region

End Module
