Option Strict Off
Option Explicit On

Partial Friend Class CJctControlValve

	' Codes of this junction's rows in the global edit grid (the RowData of each row).
	Private Enum jctctrlvlvlistItems
	    jctctrlvlvlistApplyRateLimits = 101
	    jctctrlvlvlistValveType = 102
	    jctctrlvlvListControlSetting = 103
	    jctctrlvlvlistRemoteJct = 104
	    jctctrlvlvlistAlwaysControl = 105
	    jctctrlvlvlistCloseType = 106
	    jctctrlvlvlistFullOpenLoss = 107
	    jctctrlvlvlistOpenPct = 108
	    jctctrlvlvlistOptFlag = 109
	    jctctrlvlvlistOptCVList = 110
	    jctctrlvlvlistOptConstraint = 111
	    jctctrlvlvlistFirstTransientData = 112
	    jctctrlvlvlistSecondTransientData = 113
	    jctctrlvlvlistOverrideInfo = 114
	    jctctrlvlvlistTransientSpecialCondition = 115
	    jctctrlvlvlistRepeatTransient = 116
	    jctctrlvlvlistAbsoluteTime = 117
	    jctctrlvlvlistFirstEvent = 118
	    jctctrlvlvlistSecondEvent = 119
	End Enum
	'ValveType = 0 -- Control Valve (Pressure Regulator)
	'ValveType = 1 -- Pressure Relief Valve
	'ValveType = 2 -- Pressure Relief and Control Valve

	Public ValveType As Integer

	'ControlType = 0 -- Pressure Control (Regulate Inlet Press)
	'ControlType = 1 -- Backpressure Control (Regulate Outlet Press)
	'ControlType = 2 -- Flow Control (Regulate Volumetric Flow)
	Public ControlType As Integer 'reported in output file

	Public Stagnation As Integer 'always "global"
	Public ControlValue As Single 'reported in output file
	Public ControlUnits As String 'reported in output file
	Public RemoteJct As Integer 'never used for anything
	Public RemoteJctInOut As Integer 'never used for anything

	'OK NOTE -- some minor differences compared to Thermolib, but should be OK since there is only ONE OPTION supported for exe
	'OK InitCurveFitInfo -- always sets to 1, all other values can be ignored unless it is != 1
	Public CurveFitType As Integer

	'always set to 1, all other values can be ignored
	Public ClosedType As Integer


	'OK ControlProperties() -- always sets to True
	Public AlwaysControl As Boolean


	'default to True
	'If False
	'FailureActionInlet set to 5
	'FailureActionOutlet set to 1
	Public UseDefaultFailureAction As Boolean
	Public FailureActionInlet As Integer
	Public FailureActionOutlet As Integer

	'To follow what Thermolib generates, a restricted orifice will never be given any values
	'unless valve is open


	Public ValveState As Integer

	'OK CVKv (only used calculate initial guess on Kv if active initial guess is set-up in LoadInitialHeadLossSolverGuess
	'OK ConvertControlValues --this routine called by set properties for control value and units and in CopyJctTypeDataFromGrid
	'OK   uses RestrictedOrifice to determine Kv and Cv values in CopyJctTypeDataFromGrid -- only cv and kv with units of cv and kv
	'   show up in the Go grid (cant be corrupted) therefore nevery called
	Public LossType As Integer 'never used
	Public CvKvFromTable As Integer 'used to find Volumetric Flow

	'Only need to save Full Loss so this can be compared later
	Public FullOpenLoss As Single 'just a number, no units - used to compare closed length of pipe, and default for loss if CvKvFromTable=0
	Public FullOpenXt As Single 'calculated from ConvertControlValues
	Public FD As Single 'only reported for temporary solution
	Public FL As Single 'only reported for temporary solution

	Private mvarID As Single 'set from pipe and fitting catalogs, converted to inches -- this value is never saved
	Private mvarIDUnits As String
	Public LinkData As Integer

	'This is on -- tn = expandeval(openpct)*ld
	Private mvarOpenPctInfo As CRawDataSet

	'orig One X number of ExpandData points
	'orig OpenPct() Not supported by GridValues
	'orig ld - Linking data is always off -- delete this
	'orig PressControl = press - only used for pressure control
	'orig FlowControl = VolumeFlow -- hide for pressure control
	'orig CVOut = tn - not reported as junction control
	'orig VolumeFlow -- used to set OutFlowControl volume flow based on connecting fitting or table lookup -- informational only,
	'     either only displayed for Rotary IVG w/o meter or on Pressure Control/Relief Valve
	Private mvarFlowControlVolFlow As Single 'always used as reverse solver flow control -- saved to file informational only

	'This is seperate form SetCV so that the user cannot change it for a minute volume flow control valve
	Private mvarFlowControlVolFlowSolver As Single

	'orig PressReg = press - only used for pressure control
	'orig FlowReg = VolFlow -- hide for pressure control (flow control)
	'The above can be weights, parabolic coefficient or percentages
	'For pressure control only
	'PressControlTime					= PressControlsTimeData.DataPoint(i)
	'PressControl						= PressControlsTimeData.YValue(i)

	'For flow control only
	'FlowControlYVals() = FlowControlsTimeData.YValue(i)

	Private mvarTransientData() As CRawDataSet

	'tn = True if Control Setpoint as a percent is used for transient data

	Public PctDependentValuesFailure As Integer
	''' <summary>
	''' Both transient data sets share this one value; there is no separate value per set.
	''' </summary>
	Public PctDependentValues As Integer

	'orig cv -- function of time
	'orig Open -- not used - open always displayed in terms of percent
	'Tn can be either numerical values or percentages
	'	open path
	'		OneX	NumberOfExpandDataPoints
	'	Close path
	'		OneX	NumberOfExpandDataPoints

	'	This is set by calculateCV and Opensector

	'tn - This always true for Pressure control with second transient data set used for flow control
	'This is seperate because would like to support data with Volume flow as Yunits instead of a integer percent
	Private mvarTransientSpecialCondition As Integer

	'1 - Enter data as percent open for flow
	'2 - Enter data as CV values for flow

	'IndependentValues() -- orig time sector
	'DatapointTimes() - orig midpoint

	'This is set transient IF statements
	'Program repeat after menu option delete and repeat
	Private mvarRepeatTransient() As Integer 'always exported, but only for backwards compatibilty - (0) Closing time (1) Opening Time

	Public AbsoluteTime As Integer 'always exported, but only for Repeating events data entry and output control

	'not sure if time is absolute or relative to the sectors - I think if sectors are used to control changes in the transient data it is relative to the sector

	'Because events are used in the Dynamic Databases, we will have to read in events according to the old types of events
	'Only store one event for all the events

	'Condition (between open & closed times and Events combination ... Most permissive condition takes precedence)
	'Parameter	Property parameter (displacement for open and closing times) (Time or Pressure, Temperature, Flow correlated to a percentage of displacement)
	'Operator   Allowed operations (LT, LE, GE, GT)
	'Value		Value used for comparison with calculated parameter
	'ValueUnits Parameter value units
	'----------------------------------------------------------------------------------------
	'Location	Measurement location (Inlet or outlet)
	'Object		Object parameter (Time or Pressure, Temperature, Flow)
	'----------------------------------------------------------------------------------------
	'Location	Measurement location (Inlet or outlet)
	'Object		Object parameter (Time or Pressure, Temperature, Flow)


	Private mvarEventParameter() As Integer

	Private mvarEventOperator() As Integer

	Private mvarEventValue() As Single

	Private mvarEventValueUnits() As String

	Private mvarEventFirstLocation() As Integer

	Private mvarEventFirstObject() As Integer

	Private mvarEventSecondLocation() As Integer

	Private mvarEventSecondObject() As Integer

	'can be overridden from either model data or from input from a text file
	Public OverrideFunction As GlobalMod.cvoverrideFunctionEnum
	Public OverrideType As Integer
	Public OverrideStagnation As Integer
	Public OverrideValue As Single
	Public OverrideUnits As String
	Public OverrideAtSteady As Integer
	Public OverrideState As GlobalMod.cvoverrideStateEnum

	'ready to transfer the Model data to the solver routine
	Public OverrideControlSolver As Single
	Private mvarOptimizeFlag As Integer
	Public CVListName As String

	''' <summary>
	''' This count is the upper bound for mvarConstraintName. The names are stored from index 1.
	''' </summary>
	Private mvarNumConstraints As Integer

	Private mvarConstraintName() As String 'GoData character string

    Public JctCostDBDesc As String

	''' <summary>
	''' The parameter count is kept apart from the array so the two can differ. Any code that reads
	''' mvarMDParameters should use this count as its bound.
	''' </summary>
	Private mvarNumMDParameters As Integer 'can be fixed at 4 for valves
	Private mvarMDParameters() As Integer 'not used for JctType Controller Valves
	Private mvarMDStore As CDynArray

	'New parameter for network translation (Pressure set point defined for Pressure reporting node network translation)
	Public PrSet As Single

    Public SolverFailureState As Integer
    Public FailureActionInletSolver As Integer
    Public FailureActionOutletSolver As Integer


    ''' <summary>
    ''' These four arrays are 1-based and sized to NumberofRateDataPoints, so they must be resized
    ''' together.
    ''' </summary>
    Public FromRatePercent() As Single
    Public ToRatePercent() As Single
    Public MaxUserOpeningRate() As Single
    Public MaxUserClosingRate() As Single
    Public NumberofRateDataPoints As Integer
    Public ApplyOpeningRate As Boolean
    Public ApplyClosingRate As Boolean
    Public IDSolver As Single
	Public XtSolver As Single
	Public XtpSolver As Single

	Private ZetaSum As Single 'Sum f(1/L*D), used to calculate the FP and FFL values

	Public FP As Single 'FP factor adjusts for the change in flow due to the flow in the reducer when the reducer is placed upstream of a valve / Used for valve sizing
    Public JctHasPipeValues As Boolean 'This variable indicates whether the junction includes pipes or not
	Public JctHasRestrictedArea As Boolean

	'BOOLEANS:
	Public JctHasConstraints As Boolean
	Public JctHasEvents As Boolean
	Public JctHasCostData As Boolean
	Public JctSupportsSpecialCondition As Boolean
	Public JctSupportsTransientData As Boolean 'junction varible dimensions are based on number of transient data sets
	Public JctSupportsTransientDataInOutfile As Boolean
	Public JctSupportsReferencePressure As Boolean
	Public JctDirectionalType As Boolean

	Public NumTransientDataTypes As Integer 'number of types of transient information

	Public NumTransientOutput As Integer 'number of types of output information

	Public JctTypeName As String 'character des of data required for junction type -- can be derived from the reference
	Public JctTypeVerNum As Integer 'revision number

	Public ParentJctIndex As Integer 'junction index GD Object points to junction

	Public NumJctTypePipes As Integer 'The number of pipes derived for the junction type
    
    Private mvarMaxNumPipes As Integer
    Public NumJctTypePopUpLines As Integer

	Private mvarStoredControlValue As Single '(Jobs)PressControl(), (Jobs)TimePoints()
	''' <summary>
	''' These index arrays run parallel to the event object arrays, but copying from the grid does
	''' not carry them over.
	''' </summary>
	Private mvarEventFirstObjectIndex() As Integer
	Private mvarEventSecondObjectIndex() As Integer
	'**************************************************
	'SOLVER VARIABLES ONLY USED DURING SOLVE
	'**************************************************
	'Hardcoded to prevent the user from changing it

	'Jobs()

	'initial boundary 1800
	'1801 event sector Psetpt(jj)
	'first event 1812 gives JobPtr/optimize180 JobInfo values
	'First variable file CreateInitialBoundaries
	'second variable file SecondaryVild
	'NodeJobs is on every iteration

	'************************************************
	'The following variables are only used during pspeed
	'Do not need to be dimensioned after Jset(?) is set and cleared
	'************************************************

	'************************************************
	'The following variables are used during pspeed AND durring transient control
	'************************************************

	'PAUSE and STEPS
	'Do not need to be dimensioned during transient control

	'PAUSE and STEPS
	'Do not need to be dimensioned after Jset(?) is set and cleared

	'************************************************
	'SOLVER VARIABLES ONLY USED DURING SOLVE -- but need to varify
	'************************************************

	'was JobInfo when variable files Opensecond and event second Vild were used to create boundary condition date
	'these were internal solver variables -- especially percent open

	'1.) Should be no links to the transient data on control valves except for one arrow point on top of column left to itself

	'Used for binary output to allow writing of formatted results to the output file
	Public PressureControlSteady As Single
	Public FlowControlSteady As Single

	Public TransientExistsOpening As Boolean
	Public TransientExistsClosing As Boolean
	Public TransientExists As Boolean

	Public PressureControlSolver As Single
	Public FlowControlSolver As Single

	'is there actually a lot of savings by storing intermediate values instead of recalculating as needed -- seems excessive

	'Restricted orifice needs orifice ID & type and Kv load point values once
	'Restricted orifice needs loss type in order to calculate headloss

	Public FullyOpenCV As Single



	Public DeltaPressureSolver As Single

	Public StaticMultiplier As Single 'could be CV or percent open depending on valve configuration
	Public TransientState As Integer 'can be displayed on output file
	Public TransientStartTime As Single

	Public LastPressure As Single
	Public LastFlow As Single

	Public StartIndexOpening As Integer
	Public StartIndexClosing As Integer
	Public StartIndex As Integer

	Public LastCv As Single

	Public OutputVolFlowAcc As Single
	Public OutputMassFlowAcc As Single

	'New variables used for pressure control time varient valves to automatically change pressure during a time sector
	Public ValveFailed As Boolean 'during pspeed, a control valve can fail because of inadaquate rated capacity

	Public ValveAddedPressure As Boolean 'during PSpeed, valve was forced closed in order to resolve location of the hydraulic grade line (HGL)

	Public ValveFailureTime As Single

    Private mvarNumPropDefs As Integer 'calculated and set
    Private mvarPropDefString() As String '(PropDefStringIndex)	value of the property
    Private mvarPropDefStatus() As Integer '(PropDefStatusIndex)  0 - P on a channel (unless will pressurize), 1 - SS channel, 2 - buried channel, 3 - no slope - steam
    Private mvarDataOrigin() As String 'Data Origin (Use Element type initials for Element type which caused property to propagate and a -)
    Private mvarDataOriginDisplay() As String 'Holds buffer for display as long as that property type has priority

	'NOTE: SHOULD ONLy write the transient data points information to the output file that is really necessary
	'  Write transient data to the output file in the solver and the same format as in the Model views

	Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
		' In EXE mode a runtime error on any row is skipped silently, and the copy goes on with
		' the next statement. For example, a missing TransientData entry or an unset event array
		' produces no error, and the field is left unchanged.
		If GlobalMod.EXE_Mode Then On Error Resume Next
		Dim ConstraintIndex As Integer
		Dim i, NumConstr, iRow As Integer
		Dim ConstrName As String
		Dim SourceCV As CJctControlValve

		SourceCV = SourceJct.JControlValve

		For iRow = 0 To GEGrid.Rows - 1
			' Only rows whose checkbox in column 1 is ticked are copied. RowData holds the list
			' item that picks which fields to copy.
			If GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, iRow, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
				Select Case GEGrid.RowData(iRow)
					Case jctctrlvlvlistItems.jctctrlvlvlistApplyRateLimits
						NumberofRateDataPoints = SourceCV.NumberofRateDataPoints
						' ReDim without Preserve drops the old rate table. The upper bound equals
						' the point count and the data is 1-based, so index 0 is unused. For
						' example, 3 points give arrays 0..3 with data in 1..3. With zero points,
						' each array keeps only element 0 and the copy loop does not run.
						ReDim FromRatePercent(NumberofRateDataPoints)
						ReDim ToRatePercent(NumberofRateDataPoints)
						ReDim MaxUserClosingRate(NumberofRateDataPoints)
						ReDim MaxUserOpeningRate(NumberofRateDataPoints)
						For i = 1 To SourceCV.NumberofRateDataPoints
							FromRatePercent(i) = SourceCV.FromRatePercent(i)
							ToRatePercent(i) = SourceCV.ToRatePercent(i)
							MaxUserClosingRate(i) = SourceCV.MaxUserClosingRate(i)
							MaxUserOpeningRate(i) = SourceCV.MaxUserOpeningRate(i)
						Next i
						ApplyClosingRate = SourceCV.ApplyClosingRate
						ApplyOpeningRate = SourceCV.ApplyOpeningRate

					' Ticking either of these two rows copies the same five fields, so both lead
					' to the same result.
					Case jctctrlvlvlistItems.jctctrlvlvlistValveType, jctctrlvlvlistItems.jctctrlvlvListControlSetting
						ValveType = SourceCV.ValveType
						ControlType = SourceCV.ControlType
						Stagnation = SourceCV.Stagnation
						ControlValue = SourceCV.ControlValue
						ControlUnits = SourceCV.ControlUnits

					Case jctctrlvlvlistItems.jctctrlvlvlistRemoteJct
						RemoteJct = SourceCV.RemoteJct
						RemoteJctInOut = SourceCV.RemoteJctInOut

					Case jctctrlvlvlistItems.jctctrlvlvlistAlwaysControl
						AlwaysControl = SourceCV.AlwaysControl

					Case jctctrlvlvlistItems.jctctrlvlvlistCloseType
						UseDefaultFailureAction = SourceCV.UseDefaultFailureAction
						FailureActionInlet = SourceCV.FailureActionInlet
						FailureActionOutlet = SourceCV.FailureActionOutlet
						' This runs after the three copies, so it sees the copied
						' UseDefaultFailureAction flag rather than the old one.
						SetDefaultFailureActions()

					Case jctctrlvlvlistItems.jctctrlvlvlistFullOpenLoss
						LossType = SourceCV.LossType
						CvKvFromTable = SourceCV.CvKvFromTable
						FullOpenLoss = SourceCV.FullOpenLoss

					Case jctctrlvlvlistItems.jctctrlvlvlistOpenPct
						' Clearing first means no points from the old open-percent data remain
						' after the copy.
						ClearAllOpenPctData(False)
						mvarOpenPctInfo.CopyMeFrom(SourceCV.OpenPctInfo)

					Case jctctrlvlvlistItems.jctctrlvlvlistOptFlag
						OptimizeFlag = SourceCV.OptimizeFlag

					Case jctctrlvlvlistItems.jctctrlvlvlistOptCVList
						CVListName = SourceCV.CVListName

					Case jctctrlvlvlistItems.jctctrlvlvlistOptConstraint
						' The combo text picks the mode. 0 clears the list and adds every source
						' name. 2 adds only names not already present, so no duplicates are
						' created. 4 removes each source name that is found. Any other value only
						' writes a log entry and leaves the constraints as they are.
						If CommonStrings.GetGEJctGridComboListEnum(GlobalMod.geJctConstraintsComboText) = 0 Then
							ClearConstraints()
							NumConstr = SourceCV.NumConstraints
							For i = 1 To NumConstr
								ConstrName = SourceCV.ConstraintName(i)
								AddConstraint(ConstrName)
							Next i
						ElseIf CommonStrings.GetGEJctGridComboListEnum(GlobalMod.geJctConstraintsComboText) = 2 Then
							NumConstr = SourceCV.NumConstraints
							For i = 1 To NumConstr
								ConstrName = SourceCV.ConstraintName(i)
								If Not FindConstraint(ConstrName) Then
									AddConstraint(ConstrName)
								End If
							Next i
						ElseIf CommonStrings.GetGEJctGridComboListEnum(GlobalMod.geJctConstraintsComboText) = 4 Then
							' The loop walks the source's list, so removing entries from this
							' valve's list does not disturb the loop bounds.
							For i = 1 To SourceCV.NumConstraints
								ConstrName = SourceCV.ConstraintName(i)
								' ConstraintIndex is passed ByRef and receives the position of the
								' match. It is only set when a match is found, so it must not be
								' read when FindConstraint returns False.
								If FindConstraint(ConstrName, ConstraintIndex) Then
									RemoveConstraint(ConstrName, ConstraintIndex)
								End If
							Next i
						Else
							CommonFiles.WriteLog()
						End If

					Case jctctrlvlvlistItems.jctctrlvlvlistFirstTransientData
						' Only transient data whose first Y units equal this valve's ControlUnits,
						' or are "Percent", is copied. Rows run in grid order, so if the Valve
						' Type or Control Setting row is ticked above this one, ControlUnits
						' already holds the source's units here. A rejected set leaves this
						' valve's data untouched, and the rest of the rows still run.
						If ControlUnits <> SourceCV.TransientData(0).YUnits(1) And SourceCV.TransientData(0).YUnits(1) <> "Percent" Then
							GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & CommonStrings.ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " - New transient data units (" & SourceCV.TransientData(0).YUnits(1) & ") do not match original Control Setpoint units (" & ControlUnits & ").")
							GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & CommonStrings.ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " by selecting the correct Valve Type and Control Setpoint units")
							GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Control Valve Model tab, or by applying changes to the J" & CommonStrings.ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " Control Type and Setpoint")
							' The function returns True only when a transient data set was
							' rejected for units. Otherwise it returns the default False. Callers
							' can use True as the signal that error strings were added to the
							' parent junction.
							CopyJctTypeDataFromGrid = True
						Else
							' The old set is cleared before the copy so that no earlier points are
							' left behind.
							ClearAllTransientData(0, False)
							TransientData(0).CopyMeFrom(SourceCV.TransientData(0))
							' PctDependentValues is a single field shared by both transient sets.
							' If both rows are ticked and accepted, the value from the second set
							' is the one kept.
							PctDependentValues = SourceCV.PctDependentValues
						End If

					Case jctctrlvlvlistItems.jctctrlvlvlistSecondTransientData
						' This is the same units rule as the first set, checked against
						' TransientData(1) of the source.
						If ControlUnits <> SourceCV.TransientData(1).YUnits(1) And SourceCV.TransientData(1).YUnits(1) <> "Percent" Then
							GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & CommonStrings.ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " - New transient data units (" & SourceCV.TransientData(1).YUnits(1) & ") do not match original Control Setpoint units (" & ControlUnits & ").")
							GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & CommonStrings.ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " by selecting the correct Valve Type and Control Setpoint units")
							GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Control Valve Model tab, or by applying changes to the J" & CommonStrings.ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " Control Type and Setpoint")
							CopyJctTypeDataFromGrid = True
						Else
							ClearAllTransientData(1, False)
							TransientData(1).CopyMeFrom(SourceCV.TransientData(1))
							PctDependentValues = SourceCV.PctDependentValues
						End If

					Case jctctrlvlvlistItems.jctctrlvlvlistOverrideInfo
						' A source with no override resets this one to none with zero value and
						' "None" units. OverrideStagnation takes this valve's Stagnation, not the
						' source's. OverrideAtSteady and OverrideState are not reset here.
						If SourceCV.OverrideFunction = GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionNone Then
							OverrideFunction = GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionNone
							OverrideType = COMPDATA.ParameterData.PressureType
							OverrideStagnation = Stagnation
							OverrideValue = 0
							OverrideUnits = "None"
						End If
						' This selects on this valve's ValveType, which may already have been
						' replaced by the source's earlier in this loop. An override function the
						' valve type does not allow is not copied and leaves this valve's override
						' as it was. The allowed pairs are: type 0 takes low inlet pressure or
						' high flow, type 1 takes high outlet pressure or high flow, and type 2
						' takes low inlet or high outlet pressure.
						Select Case ValveType
							Case 0
								If SourceCV.OverrideFunction = GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure Or SourceCV.OverrideFunction = GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionHighFlow Then
									OverrideFunction = SourceCV.OverrideFunction
									OverrideType = SourceCV.OverrideType
									OverrideStagnation = SourceCV.OverrideStagnation
									OverrideValue = SourceCV.OverrideValue
									OverrideUnits = SourceCV.OverrideUnits
									OverrideAtSteady = SourceCV.OverrideAtSteady
								End If
							Case 1
								If SourceCV.OverrideFunction = GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure Or SourceCV.OverrideFunction = GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionHighFlow Then
									OverrideFunction = SourceCV.OverrideFunction
									OverrideType = SourceCV.OverrideType
									OverrideStagnation = SourceCV.OverrideStagnation
									OverrideValue = SourceCV.OverrideValue
									OverrideUnits = SourceCV.OverrideUnits
									OverrideAtSteady = SourceCV.OverrideAtSteady
								End If
							Case 2
								If SourceCV.OverrideFunction = GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure Or SourceCV.OverrideFunction = GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure Then
									OverrideFunction = SourceCV.OverrideFunction
									OverrideType = SourceCV.OverrideType
									OverrideStagnation = SourceCV.OverrideStagnation
									OverrideValue = SourceCV.OverrideValue
									OverrideUnits = SourceCV.OverrideUnits
									OverrideAtSteady = SourceCV.OverrideAtSteady
								End If
						End Select

					Case jctctrlvlvlistItems.jctctrlvlvlistTransientSpecialCondition
						TransientSpecialCondition = SourceCV.TransientSpecialCondition

					Case jctctrlvlvlistItems.jctctrlvlvlistRepeatTransient
						' Index 0 is the closing time and index 1 is the opening time. Both are
						' always copied together.
						RepeatTransient(0) = SourceCV.RepeatTransient(0)
						RepeatTransient(1) = SourceCV.RepeatTransient(1)

					Case jctctrlvlvlistItems.jctctrlvlvlistAbsoluteTime
						AbsoluteTime = SourceCV.AbsoluteTime

					Case jctctrlvlvlistItems.jctctrlvlvlistFirstEvent
						' Slot 0 holds the first event and slot 1 the second.
						' EventFirstObjectIndex and EventSecondObjectIndex are not copied by this
						' row.
						EventParameter(0) = SourceCV.EventParameter(0)
						EventOperator(0) = SourceCV.EventOperator(0)
						EventValue(0) = SourceCV.EventValue(0)
						EventValueUnits(0) = SourceCV.EventValueUnits(0)
						EventFirstLocation(0) = SourceCV.EventFirstLocation(0)
						EventFirstObject(0) = SourceCV.EventFirstObject(0)
						EventSecondLocation(0) = SourceCV.EventSecondLocation(0)
						EventSecondObject(0) = SourceCV.EventSecondObject(0)

					Case jctctrlvlvlistItems.jctctrlvlvlistSecondEvent
						EventParameter(1) = SourceCV.EventParameter(1)
						EventOperator(1) = SourceCV.EventOperator(1)
						EventValue(1) = SourceCV.EventValue(1)
						EventValueUnits(1) = SourceCV.EventValueUnits(1)
						EventFirstLocation(1) = SourceCV.EventFirstLocation(1)
						EventFirstObject(1) = SourceCV.EventFirstObject(1)
						EventSecondLocation(1) = SourceCV.EventSecondLocation(1)
						EventSecondObject(1) = SourceCV.EventSecondObject(1)
				End Select
			End If
		Next iRow

		' This releases only the local reference. The source junction and its valve are not
		' affected.
		SourceCV = Nothing
	End Function

	''' <summary>
	''' This is a linear search over the 1-based constraint names that returns the first exact
	''' match. It returns False, and leaves ConstraintIndex unchanged, when the name is absent or
	''' the list is empty.
	''' </summary>
	Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean
		If GlobalMod.EXE_Mode Then On Error Resume Next
		Dim i As Integer

		' When mvarNumConstraints is 0 the loop body never runs, and the function returns False.
		For i = 1 To mvarNumConstraints
			If mvarConstraintName(i) = ConstraintName Then
				FindConstraint = True
				ConstraintIndex = i
				Exit Function
			End If
		Next i
	End Function
End Class
