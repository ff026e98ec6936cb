' Reads a relief valve junction's own settings from a delimited data string, sets its defaults,
' and resets its loss-multiplier table, constraint list and two transient time tables.
' ParseJctTypeData pulls fields in a fixed order with the Get*Data helpers, each advancing IPos,
' and then rewrites values that older data string versions stored differently or did not store.
' LoadFlag is forced True while fields are assigned, cleared for CalcBaseArea, and then set back
' to the caller's value. InitializeJctType creates the CRawDataSet objects that
' ClearAllLossMultipliers and ClearAllTransientData later clear in place. Those clears dereference
' the objects, so InitializeJctType must run first.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class CJctReliefValve

    ' Pressure types (none is not yet set), the loss type of a loss coefficient (K, as for
    ' valves, where Cv is 0 and Kv 7), the default valve type, the opening and closing types,
    ' the preset profile of a time table, and the time unit family.
    Private Const ptNONE As Integer = -1
    Private Const ptPRESSURE As Integer = 1
    Private Const lptZETA As Integer = 1
    Private Const ORIFICE As Integer = 0
    Private Const ocNONE As Integer = 0
    Private Const ocACTUATOR As Integer = 1
    Private Const ocZETA_PRESSURE As Integer = 2
    Private Const pptTME_TABLE As Integer = 0
    ''' <summary>
    ''' Index into ParameterData.PreferredUnits that gives the X units of both transient time
    ''' tables.
    ''' </summary>
    Private Const sptTIME As Integer = TIME_UNITS
	

       'The density that we will use for this type of junction

       '***************************************************************************
       'The following are the only specific data items to add for each junction type

       'Default logic settings for relief valves

       'Surge pressure anticipation logic
       '                                                 ... to trigger opening rate applied to the user stated opening profile

       '*****************************************************************************

       '****************************************************************************
       'The following are common to all junction and used in the general subroutine
       '    ParseJctTypeData
       '                                         false if considered non-directional (one of two inlets are used)

       '                                      False if event time is user defined (for the case of pump characteristic change)

	
       Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)

           Dim IDummy As Integer
           Dim I As Integer


           Dim Num As Integer

           Dim TmpSgl As Single
           Dim TmpStr As String
           Dim TrapOldZero As Boolean

           ' In EXE mode a failing statement is skipped and parsing goes on with the next field;
           ' parse problems are reported through ErrFlag.
           If EXE_Mode = True Then
               On Error Resume Next
           End If

           ' The caller's LoadFlag is kept here and restored as the last step, so a nested load
           ' does not leave it changed.
           Dim TmpLoadFlag As Boolean = LoadFlag  'Backup the base data
           LoadFlag = True

           ' Set when the stored pressure type is ptNONE; the valve characteristic is then blanked
           ' after every field has been read.
           TrapOldZero = False

           'Read all the independent variables for a given data type
           GetIntegerData((DataString), IPos, SepType, ValveType, ErrFlag)
           GetIntegerData((DataString), IPos, SepType, LossType, ErrFlag)
           ' The raw code is kept because LossType is remapped just below (5 becomes lptZETA, 8
           ' becomes 7), and the older-version upgrade later still has to detect code 5.
           Dim StoredLossType As Integer = LossType
           If LossType = 5 Then
               LossType = lptZETA
           ElseIf LossType = 8 Then
               LossType = 7
           End If

           GetIntegerData((DataString), IPos, SepType, PressureType, ErrFlag)
           GetStringData((DataString), IPos, SepType, PressureUnits, ErrFlag)
           If PressureType = ptNONE Then TrapOldZero = True
           GetIntegerData((DataString), IPos, SepType, FlowType, ErrFlag)
           GetStringData((DataString), IPos, SepType, FlowUnits, ErrFlag)
           GetSingleData(DataString, IPos, SepType, MaxGraphX, ErrFlag)
           GetIntegerData((DataString), IPos, SepType, CurveFitType, ErrFlag)
           GetIntegerData((DataString), IPos, SepType, NumCurveFitConsts, ErrFlag)
           ' Reads NumCurveFitConsts values into indices 0 to N-1; a count of 0 reads none and
           ' leaves the string position where it is.
           For I = 0 To NumCurveFitConsts - 1
               GetSingleData(DataString, IPos, SepType, mvarCurveFitConstant(I), ErrFlag)
           Next I

           GetIntegerData((DataString), IPos, SepType, ValveState, ErrFlag)
           GetIntegerData((DataString), IPos, SepType, CrackPressureType, ErrFlag)
           GetSingleData(DataString, IPos, SepType, CrackPressure, ErrFlag)
           GetStringData((DataString), IPos, SepType, CrackPressureUnits, ErrFlag)
           GetSingleData(DataString, IPos, SepType, BackPressure, ErrFlag)
           GetStringData((DataString), IPos, SepType, BackPressureUnits, ErrFlag)

           'See if we need to change the logic for older versions of this program
           If CrackPressureType = ptNONE Then
               CrackPressureType = ptPRESSURE
               CrackPressure = 0
               CrackPressureUnits = "None"
               BackPressure = 0
               BackPressureUnits = "None"
           End If

           GetSingleData(DataString, IPos, SepType, TmpSgl, ErrFlag)
           RestrictedArea = TmpSgl
           GetStringData((DataString), IPos, SepType, TmpStr, ErrFlag)
           RestrictedAreaUnits = TmpStr
           '************
           If (DataStringVersion = 0) Then 'This is for old versions before milestone 7
               ' An orifice has no crack pressure, so any stored value is discarded.
               If ValveType = ORIFICE Then
                   CrackPressure = 0
                   CrackPressureUnits = "None"
               ElseIf CrackPressureType <= ptPRESSURE Then 'Convert for backpressure
                   ' If the stored units are not recognised, no conversion is possible and the
                   ' crack pressure is zeroed.
                   If UnitsExist(CrackPressureUnits) Then
                       If CrackPressureType = ptPRESSURE Then
                           CrackPressure = Convert_From_psid(ParameterData.PreferredUnits(11)) * (CrackPressure * Convert_To_psid(CrackPressureUnits) - BackPressure * Convert_To_psid(BackPressureUnits))
                           CrackPressureUnits = ParameterData.PreferredUnits(11)
                       Else
                           CrackPressure = Convert_From_Feet(ParameterData.PreferredUnits(0)) * (CrackPressure * Convert_To_Feet(CrackPressureUnits) - BackPressure * Convert_To_Feet(BackPressureUnits))
                           CrackPressureUnits = ParameterData.PreferredUnits(0)
                       End If
                   Else
                       CrackPressure = 0
                       CrackPressureUnits = "None"
                   End If
               End If
           End If
           '************
           GetSingleData(DataString, IPos, SepType, TmpSgl, ErrFlag)
           LossValueUser = TmpSgl
           GetIntegerData((DataString), IPos, SepType, IDummy, ErrFlag)
           BaseAreaType = IDummy
           GetSingleData(DataString, IPos, SepType, TmpSgl, ErrFlag)
           BaseAreaValue = TmpSgl
           GetStringData((DataString), IPos, SepType, TmpStr, ErrFlag)
           BaseAreaUnits = TmpStr

           'PATCH or ASSIGN ANY NEW VARIABLES HERE, IF NOT SAVED on FILE
           ClearAllLossMultipliers()
           mvarLossMultipliers.ParseDataSetData(DataString, IPos)
           SetLossMultDiamUnitFactor()

           ' The optimisation flag, constraints and cost description exist only in full junction
           ' data. CustomJctDataOnly must match how the string was written, or every later field
           ' shifts.
           If CustomJctDataOnly = False Then
               GetIntegerData((DataString), IPos, SepType, mvarOptimizeFlag, ErrFlag)
               GetIntegerData((DataString), IPos, SepType, Num, ErrFlag)
               For I = 1 To Num
                   GetStringData((DataString), IPos, SepType, TmpStr, ErrFlag)
                   ' Constraint names and the cost description go through AddFluidComma before
                   ' they are stored.
                   TmpStr = AddFluidComma(TmpStr)
                   AddConstraint(TmpStr)
               Next I
               GetStringData((DataString), IPos, SepType, TmpStr, ErrFlag)
               JctCostDBDesc = AddFluidComma(TmpStr)
           End If

           GetSingleData(DataString, IPos, SepType, FD, ErrFlag)
           GetSingleData(DataString, IPos, SepType, FL, ErrFlag)
           GetSingleData(DataString, IPos, SepType, TmpSgl, ErrFlag)
           ID = TmpSgl
           ' Preset so that IDUnits is "None" if GetStringData leaves TmpStr unassigned.
           TmpStr = "None"
           GetStringData((DataString), IPos, SepType, TmpStr, ErrFlag)
           IDUnits = TmpStr

           ' From version 3 on, full data carries two transient tables. Index 0 is the opening
           ' table and index 1 the closing table, as the version 3 upgrade below treats them.
           If CustomJctDataOnly = False And DataStringVersion >= 3 Then
               GetIntegerData((DataString), IPos, SepType, PctDependentValues, ErrFlag)

               GetIntegerData((DataString), IPos, SepType, IDummy, ErrFlag)
               TransientSpecialCondition = IDummy
               ClearAllTransientData(0)
               mvarTransientData(0).ParseDataSetData(DataString, IPos)
               ClearAllTransientData(1)
               mvarTransientData(1).ParseDataSetData(DataString, IPos)
           End If


           GetIntegerData((DataString), IPos, SepType, IDummy, ErrFlag)
           ' The reference density fields are read only while no earlier error has been flagged.
           ' After an error, RefDensityType and its value and units keep their previous contents.
           If ErrFlag = 0 Then
               RefDensityType = CType(IDummy, refdensityEnum)
               GetSingleData(DataString, IPos, SepType, RefDensityUserValue, ErrFlag)
               GetStringData((DataString), IPos, SepType, RefDensityUserUnits, ErrFlag)
           End If

           'used in milestone 7 version 4 123004
           If DataStringVersion >= 4 Then
               GetIntegerData((DataString), IPos, SepType, OpeningType, ErrFlag)
               GetIntegerData((DataString), IPos, SepType, ClosingType, ErrFlag)
               GetBooleanData((DataString), IPos, SepType, Balanced, ErrFlag)
               GetIntegerData((DataString), IPos, SepType, VariableDataType, ErrFlag)
               GetSingleData(DataString, IPos, SepType, OverPressure, ErrFlag)
               GetStringData((DataString), IPos, SepType, OverPressureUnits, ErrFlag)
               GetSingleData(DataString, IPos, SepType, BlowdownPressure, ErrFlag)
               GetStringData((DataString), IPos, SepType, BlowdownPressureUnits, ErrFlag)
               GetIntegerData((DataString), IPos, SepType, PresetProfileType, ErrFlag)

               If CustomJctDataOnly = False Then
                   GetBooleanData((DataString), IPos, SepType, UseRemoteSensing, ErrFlag)
                   GetIntegerData((DataString), IPos, SepType, RemotePipeNumber, ErrFlag)
                   GetIntegerData((DataString), IPos, SepType, RemoteLocationType, ErrFlag)
               End If

               GetBooleanData((DataString), IPos, SepType, ApplyClosingRate, ErrFlag)
               GetBooleanData((DataString), IPos, SepType, ApplyOpeningRate, ErrFlag)

               GetIntegerData((DataString), IPos, SepType, NumberofRateDataPoints, ErrFlag)
               ' Arrays are sized N+1 and filled from index 1, so element 0 is unused. With N = 0
               ' each array has one element and the loop reads nothing.
               ReDim FromRatePercent(NumberofRateDataPoints), ToRatePercent(NumberofRateDataPoints), MaxUserOpeningRate(NumberofRateDataPoints), MaxUserClosingRate(NumberofRateDataPoints)
               For I = 1 To NumberofRateDataPoints
                   GetSingleData(DataString, IPos, SepType, FromRatePercent(I), ErrFlag)
                   GetSingleData(DataString, IPos, SepType, ToRatePercent(I), ErrFlag)
                   ' The stored order for each row is from percent, to percent, closing rate, then
                   ' opening rate.
                   GetSingleData(DataString, IPos, SepType, MaxUserClosingRate(I), ErrFlag)
                   GetSingleData(DataString, IPos, SepType, MaxUserOpeningRate(I), ErrFlag)
               Next I
           End If

           ' Surge anticipation fields are read for any version whenever full data is parsed.
           If CustomJctDataOnly = False Then
               GetBooleanData((DataString), IPos, SepType, UseSurgeAnticipation, ErrFlag)
               GetSingleData(DataString, IPos, SepType, RemoteSetpointHigh, ErrFlag)
               GetStringData((DataString), IPos, SepType, RemoteSetpointHighUnits, ErrFlag)
               GetSingleData(DataString, IPos, SepType, RemoteSetpointLow, ErrFlag)

               GetStringData((DataString), IPos, SepType, RemoteSetpointLowUnits, ErrFlag)

               GetBooleanData((DataString), IPos, SepType, ApplyOpeningRate_SurgeAnticipationOnly, ErrFlag)
           End If

           ' Applied after all reads so the string position is not disturbed. Old ptNONE data ends
           ' with a pressure-type characteristic in "None" units and all curve-fit constants at 0.
           If TrapOldZero = True Then
               PressureType = ptPRESSURE
               PressureUnits = "None"
               FlowType = 1
               FlowUnits = "None"
               For I = 0 To NumCurveFitConsts - 1
                   mvarCurveFitConstant(I) = 0
               Next I
           End If

           ' Fields that version 3 and earlier did not store are derived here. Blowdown equals
           ' crack pressure, and opening or closing becomes actuator-driven only when its
           ' transient table has data points.
           If DataStringVersion <= 3 Then
               Balanced = False
               PresetProfileType = pptTME_TABLE
               VariableDataType = 0
               BlowdownPressure = CrackPressure
               BlowdownPressureUnits = CrackPressureUnits
               OverPressure = 0
               OverPressureUnits = "None"
               If Me.TransientData(0).NumDataPoints = 0 Then
                   OpeningType = ocNONE
               Else
                   OpeningType = ocACTUATOR
               End If
               If Me.TransientData(1).NumDataPoints = 0 Then
                   ClosingType = ocNONE
               Else
                   ClosingType = ocACTUATOR
               End If


               ' Old loss code 5 becomes variable data type 1 with zeta-pressure opening and
               ' closing. Overpressure is taken from the last X point of the parent junction's raw
               ' data set. For example, a set whose final X is 150 gives an OverPressure of 150 in
               ' that set's X units.
               If StoredLossType = 5 Then
                   VariableDataType = 1
                   OpeningType = ocZETA_PRESSURE
                   ClosingType = ocZETA_PRESSURE
                   If JctObj(ParentJctIndex) IsNot Nothing Then
                       If Not EmptyString(JctObj(ParentJctIndex).RawDataFileName) Then
                           If RawDataManager IsNot Nothing Then
                               IDummy = RawDataManager.GetDataSetIndex(JctObj(ParentJctIndex).RawDataFileName)

                               With RawDataManager(IDummy)
                                   OverPressure = .XValue(.NumDataPoints)
                                   OverPressureUnits = .XUnits
                               End With

                           End If
                       End If
                   End If
               End If

           End If

           ' Loss code 2 is replaced by lptZETA with a zero loss value. A parent junction with a
           ' positive index is also marked not defined.
           If LossType = 2 Then
               LossType = lptZETA
               LossValueUser = 0
               If ParentJctIndex > 0 Then
                   JctObj(ParentJctIndex).Defined = False
               End If
           End If

           ' CalcBaseArea runs with LoadFlag False, and only then is the caller's original flag
           ' restored.
           LoadFlag = False 'release the load flag
           CalcBaseArea()


           LoadFlag = TmpLoadFlag

	End Sub
	
	
	
	''' <summary>
	''' With TerminateObject the data set reference is dropped; otherwise the existing set is
	''' emptied and reset to two Y groups with "None" units. In both cases the multiplier value goes
	''' back to 1.
	''' </summary>
	Public Sub ClearAllLossMultipliers(Optional ByRef TerminateObject As Boolean = False)
		
		If TerminateObject = True Then
               'UPGRADE_NOTE: Object mvarLossMultipliers may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
               mvarLossMultipliers = Nothing
           Else
               With mvarLossMultipliers
                   .ClearAllXYData()
                   .ResetNumYGroups((2))
                   .XUnits = "None"
                   .YUnits(1) = "None"
                   .YUnits(2) = "None"
               End With
           End If
           mvarLossMultiplierValue = 1
		
	End Sub
	
	''' <summary>
	''' Hands back the type name, maximum pipe count and a special condition of 0 through its ByRef
	''' arguments, and puts every relief valve field in its new-junction state.
	''' </summary>
	Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
		
		If EXE_Mode = True Then
			On Error Resume Next
		End If
		
		LoadFlag = False
		JctName = JctTypeName
		MaxNumPipes = mvarMaxNumPipes
		SpcCond = 0
		ValveType = ORIFICE
		LossType = lptZETA
		' Pressure and flow types start from the global ParameterData settings rather than fixed
		' constants.
		PressureType = ParameterData.PressureType
           PressureUnits = "None"
           FlowType = ParameterData.FlowType
           FlowUnits = "None"
           MaxGraphX = -1 'This is used for drawing the graph of the valve char.
           CurveFitType = 1
           NumCurveFitConsts = 5
           ' Five constants are allocated at indices 0 to 4 and zeroed.
           ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)
           Dim I As Integer
           For I = 0 To NumCurveFitConsts - 1
               mvarCurveFitConstant(I) = 0
           Next I
           ValveState = 0
           CrackPressureType = ParameterData.PressureType  'This variable is used only if RV choosen
           CrackPressure = 0
           CrackPressureUnits = "None"
           BackPressure = 0
           BackPressureUnits = "None"
           RestrictedArea = 0
           RestrictedAreaUnits = "None"
           LossValueUser = 0
           mvarBaseAreaType = 0
           mvarBaseAreaValue = 0
           mvarBaseAreaUnits = "None"
           mvarBaseAreaSqFt = 0
           IDUnits = "None"
           FD = 0
           FL = 0
           ID = 0
           ' The loss-multiplier and transient tables are created here. ClearAllLossMultipliers
           ' and ClearAllTransientData only clear these objects and do not create them.
           mvarLossMultipliers = New CRawDataSet
           With mvarLossMultipliers
               .ResetNumYGroups((2))
               .XUnits = "None"
               .YUnits(1) = "None"
               .YUnits(2) = "None"
           End With

           mvarLossMultiplierValue = 1

           mvarOptimizeFlag = 0
           ClearConstraints()
           JctCostDBDesc = "NA"
           RefDensityType = refdensityEnum.NoCorrection
           RefDensityUserUnits = "None"
           PctDependentValues = 0
           TransientSpecialCondition = 0
           ' Each transient table holds one Y group against time in the preferred time units,
           ' matching what ClearAllTransientData restores.
           mvarTransientData(0) = New CRawDataSet
           With mvarTransientData(0)
               .ResetNumYGroups((1))
               .XUnits = ParameterData.PreferredUnits(sptTIME)
               .YUnits(1) = "None"
           End With

           mvarTransientData(1) = New CRawDataSet
           With mvarTransientData(1)
               .ResetNumYGroups((1))
               .XUnits = ParameterData.PreferredUnits(sptTIME)
               .YUnits(1) = "None"
           End With
		
		AbsoluteTime = 1
		
		mvarRepeatTransient(0) = False
		mvarRepeatTransient(1) = False
		
		'Initialize Common data items
		
		JctHasPipeValues = False
		' Capability flags used by the common junction logic: restricted area, constraints, cost
		' data and special conditions are supported, while events and transient data output are
		' not.
		JctHasRestrictedArea = True
		JctHasConstraints = True
		JctHasEvents = False
		JctHasCostData = True
		JctSupportsSpecialCondition = True
		JctSupportsTransientData = False
		JctSupportsTransientDataInOutfile = False
           JctSupportsReferencePressure = False
           JctDirectionalType = True
		NumTransientOutput = 0
		NumTransientDataTypes = 0 'No event data for VALVES


           OpeningType = ocNONE
           ClosingType = ocNONE
           PresetProfileType = pptTME_TABLE
           ' New valves start balanced, while data parsed from version 3 or earlier is set to
           ' unbalanced.
           Balanced = True
           VariableDataType = 0
           OverPressure = 0
           OverPressureUnits = "None"
           BlowdownPressure = 0
           BlowdownPressureUnits = "None"
           PreSelectedProfile = 0
           UseRemoteSensing = False
           RemoteLocationType = 0
           UseSurgeAnticipation = False
           RemoteSetpointHigh = 0
           RemoteSetpointHighUnits = "None"
           RemoteSetpointLow = 0
           RemoteSetpointLowUnits = "None"
           SwitchRVToPressureControl = False  'false use flow rate dP as valve opening rate in PSI/sec  'true use pressure as valve opening rate
           ' One default rate row from 100 to 0 percent at index 1. Its closing and opening rates
           ' stay 0 from the ReDim.
           NumberofRateDataPoints = 1
           ReDim FromRatePercent(NumberofRateDataPoints), ToRatePercent(NumberofRateDataPoints), MaxUserClosingRate(NumberofRateDataPoints), MaxUserOpeningRate(NumberofRateDataPoints)
           FromRatePercent(1) = 100
           ToRatePercent(1) = 0
           ApplyClosingRate = False
           ApplyOpeningRate = False
		
		
		
	End Sub
	
	''' <summary>
	''' Constraint indices are 1-based. Any index outside 1 to mvarNumConstraints is ignored without
	''' error, so with three constraints an index of 0 or 4 does nothing.
	''' </summary>
	Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)
		
		If Index > 0 And Index <= mvarNumConstraints Then
               mvarConstraintName(Index) = NewName
           End If
		
	End Sub
	
	''' <summary>
	''' Sets the count to zero and reallocates the names array with two empty slots, indices 0 and
	''' 1.
	''' </summary>
	Public Sub ClearConstraints()
		
           mvarNumConstraints = 0
           ReDim mvarConstraintName(1)
		
	End Sub
	
       ''' <summary>
       ''' Index selects the opening (0) or closing (1) table. Without TerminateObject the existing
       ''' table is emptied and given one Y group against time in the preferred time units.
       ''' </summary>
       Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)


           If TerminateObject = True Then
               'UPGRADE_NOTE: Object mvarTransientData(Index) may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
               mvarTransientData(Index) = Nothing
           Else
               With mvarTransientData(Index)
                   .ClearAllXYData()
                   .ResetNumYGroups(1)
                   .XUnits = ParameterData.PreferredUnits(sptTIME)
                   .YUnits(1) = "None"
               End With
           End If
       End Sub
	
End Class
