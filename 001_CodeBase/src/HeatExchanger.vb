Option Strict Off
Option Explicit On
Imports Arrow.StandardJCTLoader
Imports AFT.LegacyBridging.VB6.PropertyBags
Imports System.Math
Imports System.Security.Cryptography

Partial Friend Class HeatExchanger

    Public HexType As Integer
    Public LossType As Integer 'set by the junction common subroutine
    Public PressureType As Integer ' set by the junction common subroutine
    Public PressureUnits As String	' set by the junction common subroutine

    Public FlowType As Integer	' set by the junction common subroutine
    Public FlowUnits As String ' set by the junction common subroutine
	
    Public MaxGraphX As Single
    Public CurveFitType As Integer
    Public NumCurveFitConsts As Integer
	
    ''' <summary>
    ''' Only the first NumCurveFitConsts entries are meaningful. The copy routine writes into this
    ''' array without resizing it.
    ''' </summary>
    Private mvarCurveFitConstant() As Single
    'These are the  constant that are stored after the fit is done in the GraphFitWizard
	
    'heat exchanger heat rate variables
    Public HeatRate As Single 'user specified heat rate for HEX
    Public HeatRateUnits As String  'input display units for the heat rate
	
    'secondary input variables for the heat exchanger
    Public SecondFlowRate As Single 'flow rate on the secondary side of the heat exchanger
    Public SecondFlowRateUnits As String
	
    Public SecondSpecificHeat As Single 'specific heat on the secondary side of the heat exchanger
    Public SecondSpecificHeatUnits As String
	
    Public SecondInletTemp As Single 'inlet temperature on the secondary side of the heat exchanger
    Public SecondInletTempUnits As String
	
    Public SecondArea As Single 'area on the secondary side of the heat exchanger
    Public SecondAreaUnits As String
	
    Public SecondConvCoefficient As Single
    Public SecondConvCoefficientUnits As String
	
    'These data are associated with the Heat Rate Data nested form for the
    'Heat Exchanger junction
    Public HeatRateRawDataFileName As String
    Public HeatRateCurveUnits As String 'display unit for x-axis of the graph
    Public HeatRateFlowType As Integer	'flow type for data is either Mass or Volume
    Public HeatRateFlowUnits As String 'Display units for flow variable
	
    Public HeatRateMaxGraphX As Single
    Public HeatRateCurveFitType As Integer
    Public NumHeatRateCurveFitConsts As Integer
    ''' <summary>
    ''' This has the same rule as the loss curve constants. Only the first NumHeatRateCurveFitConsts
    ''' entries are copied.
    ''' </summary>
    Private mvarHeatRateCurveFitConstant() As Single
	
    Public DesignFactorHeatTransfer As Single 'percentage that dictates how close the heat exchange rate
    ' must be when calculating actual HEX characteristics from input data


    Public mvarUserLossValue As Single ' user input data for the loss (K or f) value for the heat exchanger
	Private mvarBaseAreaType As Integer
	Private mvarBaseAreaValue As Single
	Private mvarBaseAreaUnits As String
    ''' <summary>
    ''' BreakThermalLink treats 0 or less as no link and writes -1 to the partner when a link is
    ''' broken. This is a junction number, which JctIndexFromTag resolves to LinkThermalToHexIndex.
    ''' </summary>
    Public LinkThermalToHexNumber As Integer 'junction number of thermal node that a heat exchanger node may be linked to
	Private mvarLossMultipliers As RawDataSet 'relative diameter for heat exchanger fittings
    Private mvarOptimizeFlag As Integer 'flag is execution of optimization is turned on or off at this junction
	

    Public RefDensityType As refdensityEnum ' reference density type (None, Inlet, Exit, User)
    Public RefDensityUserValue As Single ' reference density (user-entered; this is the only value used in calculations)
    Public RefDensityUserUnits As String ' reference density units (user-entered; this is the only units used for the reference density)

    '***Pipe related variables***
    Public TubeInfoVersion As Integer
    Public TubeMaterial As String 'name of the material that the tubes are composed of
    Public TubeSize As String 'trade size  of tubes
    Public TubeType As String ' schedule of the tubes
    Public TubeID As Single ' inside diameter of the heat exchanger tubes
    Public TubeIDUnits As String 'display units for the diameter
    Public RoughnessDB As String 'designates which database is active to get roughness values (standard, user, custom)
    Public RoughnessType As Integer 'designates how roughness is represented (numeric or categorical)
    Public Roughness As Single 'value for roughness of the tubes
    Public RoughnessUnits As String 'display units for the roughness
    Public ScaleFactor As Single
    Public TotalNumTubes As Integer
    Public NumPasses As Integer
    Public PctBlockedTubes As Single
    Public TubeLengthPerPass As Single
    Public TubeLengthUnits As String
    Public AdditionalLossFactor As Single

    Public NumThermalHexSections As Integer 'total number of thermal Junctions
	Private mvarNumMDParameters As Integer 'number of parameters in flow model
	Private mvarMDParameters() As Integer 'list of flow model parameters
	Private mvarMDStore As DynamicArray 'storage for saving output values
	Public HexHeatRate As Single 'User specified heat rate for a heat exchanger
    Public HexCSecond As Single 'user specified value for effective thermal capacity for secondary side of HEX
	Public HexInletTemp As Single
	Public HexU As Single
	Public HexArea As Single
    Private mvarBaseAreaSqFt As Single        'area value based on inlet Section (converted to ft^2)
	Private mvarSolverLossValue As Single
    Public DischargeTemperatureR As Single                           'output for discharge temperature in Rankine
	Public TemperatureRiseR As Single
    Public EnthalpyRise As Single
	Private mvarHeatRateCurveFitConstantSolver() As Single	 'Solver's copy of the Heat Rate Curve Fit Constants
    Public LinkThermalToHexIndex As Integer 'junction index of thermal node that a heat exchanger node may be linked to
	'Flags that show the properties that a junction has
	Public PrimaryLink As Boolean 'flag if the junction is the first junction in a pipe section
    Public JctTypeName As String    'type of junction
    Public JctTypeVerNum As Integer  'type of junction
    Public NumTransientDataTypes As Integer
    Public NumTransientOutput As Integer
    Private mvarTransientSpecialCondition As Integer
    Public ParentJctIndex As Integer
    Public NumJctTypePipes As Integer
    Private mvarMaxNumPipes As Integer
    Public NumJctTypePopUpLines As Integer
    Private mvarStoredLossValueUser As Single
    Private mvarStoredHeatRate As Single
    Private mvarStoredSecondArea As Single
    Private mvarStoredSecondConvCoefficient As Single
    Private mvarStoredSecondFlowRate As Single
    Private mvarStoredSecondInletTemp As Single

    'Output Variables
    Public HeatRateSolver As Single
    Public HeatRateSteady As Single 'steady state heat transfer rate through the junction
    Public DischargeTemperatureSolver As Single
    Public DischargeTemperatureSteady As Single
    Public TemperatureRiseSolver As Single
    Public TemperatureRiseSteady As Single
    Public EnthalpyRiseSolver As Single
    Public EnthalpyRiseSteady As Single
    Public SecondAreaSolver As Single
    Public SecondConvCoefficientSolver As Single
    Public SecondFlowRateSolver As Single
    Public SecondFlowRateSteady As Single
    Public SecondInletTempSolver As Single
    Public SecondInletTempSteady As Single
    Public SecondSpecificHeatSolver As Single
	Public PctDependentValues As Integer
    Public AbsoluteTime As Integer
    Public TransientExists As Boolean
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer
    Private mvarHexTubeObj As CPipe

    Private lossMultDiamUnitFactor As Single

    Private mvarLossMultiplierValue As Single

    ''' <summary>
    ''' CopyJctTypeDataFromGrid holds this True during the copy loop and False during the final
    ''' recalculation, then restores the caller's value.
    ''' </summary>
    Private LoadFlag As Boolean 'true if data loaded from file

    Private mvarSpecialConditionOptions As Dictionary(Of GlobalDeclarations.SpecCondEnum, String)


    '**********************END VARIABLE DECLARATIONS***********************************************

    ''' <summary>
    ''' This copies into this junction only the heat exchanger properties ticked in GEGrid, taking
    ''' them from SourceJct's HeatExchanger. Shared items such as HexType can be set by several
    ''' ticked rows. The last row processed wins.
    ''' </summary>
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        'maintains a list of default values for heat exchanger properties
        'passed a junction object and grid reference
        'copies only those values associated with the type of heat exchanger to be copied
        'calls onto the CJctCommon copy function that copies data common to all junctionTypes
        'SourceJct: CJctCommon type object that represents the properties of a junction
        'gegrid : reference to a C1.Win.C1FlexGrid.Classic.C1FlexGridClassic object that holds the values associated with the listTypes
        If EXE_Mode Then
            ' In EXE_Mode a failing statement is skipped and the copy goes on to the next
            ' statement, so one bad item does not stop the other ticked items. In other modes the
            ' error reaches the caller.
            On Error Resume Next
        End If
        Dim i As Integer
        Dim j As Integer
        Dim NumTubes As Integer
        Dim SourceJHeatExch As HeatExchanger
        Dim ListType As Object
        Dim CurrentLoadFlag As Boolean
        ' The caller's LoadFlag is saved so it can be put back at the end. A copy made while a
        ' file is loading leaves the flag as it found it. The flag stays True for the whole copy
        ' loop.
        CurrentLoadFlag = LoadFlag
        LoadFlag = True
        SourceJHeatExch = SourceJct.JHeatExch

        With GEGrid
            For i = 0 To .Rows - 1
                ' Only rows ticked in column 1 are copied, and every row is scanned, including row
                ' 0. RowData holds the jctheatexchlistItems value that picks the property group.
                ' Unticked rows and unknown values change nothing.
                If .Cell(CellPropertySettings.flexcpChecked, i, 1) = CellCheckedSettings.flexChecked Then
                    ListType = .RowData(i)
                    Select Case ListType
                        ' Ticking any one of these four items copies the whole loss block. That
                        ' block is the type, units, curve constants, user value, reference density
                        ' and raw data file. These values are read together, so copying only part
                        ' of them would mix two junctions' settings.
                        Case Is = jctheatexchlistItems.jctheatexchLossType, jctheatexchlistItems.jctheatexchLossValue, jctheatexchlistItems.jctheatexchLossConstants, jctheatexchlistItems.jctheatexchRefDensity
                            LossType = SourceJHeatExch.LossType
                            PressureType = SourceJHeatExch.PressureType
                            FlowType = SourceJHeatExch.FlowType
                            PressureUnits = SourceJHeatExch.PressureUnits
                            FlowUnits = SourceJHeatExch.FlowUnits
                            MaxGraphX = SourceJHeatExch.MaxGraphX
                            CurveFitType = SourceJHeatExch.CurveFitType
                            NumCurveFitConsts = SourceJHeatExch.NumCurveFitConsts
                            ' Only the first NumCurveFitConsts constants are copied, and the
                            ' target array is not resized here. It must already hold at least that
                            ' many entries. With a count of 0 the loop does not run.
                            For j = 0 To NumCurveFitConsts - 1
                                mvarCurveFitConstant(j) = SourceJHeatExch.CurveFitConstant(j)
                            Next j
                            LossValueUser = SourceJHeatExch.LossValueUser
                            ' The reference density is copied only for loss type 3. Every other
                            ' type is reset to no correction.
                            Select Case LossType
                                Case 3
                                    'non density corrected loss, keep stored values
                                    RefDensityType = SourceJHeatExch.RefDensityType
                                    RefDensityUserValue = SourceJHeatExch.RefDensityUserValue
                                    RefDensityUserUnits = SourceJHeatExch.RefDensityUserUnits
                                Case Else
                                    'all other loss types, set reference to none
                                    RefDensityType = refdensityEnum.NoCorrection
                                    ' Only the units are reset here. RefDensityUserValue keeps
                                    ' whatever this junction held before.
                                    RefDensityUserUnits = "None"
                            End Select
                            ' The loss raw data file name is held on the parent junction object,
                            ' not on this HeatExchanger. The heat rate file name below is held on
                            ' this object.
                            With JctObj(ParentJctIndex)
                                ' The master file list is touched only when the names differ. The
                                ' old reference is removed before the new one is added, so this
                                ' junction is counted against one file at a time. Copying the same
                                ' file name leaves the reference counts alone.
                                If .RawDataFileName <> SourceJct.RawDataFileName Then
                                    If Not EmptyString(.RawDataFileName) Then
                                        'remove reference to this file from the master file list
                                        RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
                                    End If
                                    'set the name of the raw data file reference
                                    .RawDataFileName = SourceJct.RawDataFileName
                                    If Not EmptyString(.RawDataFileName) Then
                                        ' AddRawDataReference returns a count. A result of 0 means
                                        ' the reference was not made, and the name falls back to
                                        ' "None".
                                        NumTubes = RawDataManager.AddRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber, 1)
                                        If NumTubes = 0 Then
                                            'we don't want to check for number of tubes
                                            'the rawdata manager has already checked this data and given a decalred name
                                            'and we know what the nice name is as this file was originally read in from the decalred file name data
                                            'but we also know that this file is not currently active, so are not going to check teh number of pipes, but only create the raw data file
                                            .RawDataFileName = "None"
                                        End If
                                    Else
                                    End If
                                Else
                                End If
                            End With
                        Case Is = jctheatexchlistItems.jctheatexchBaseArea
                            BaseAreaType = SourceJHeatExch.BaseAreaType
                            BaseAreaValue = SourceJHeatExch.BaseAreaValue
                            BaseAreaUnits = SourceJHeatExch.BaseAreaUnits
                        Case Is = jctheatexchlistItems.jctheatexchHexType
                            HexType = SourceJHeatExch.HexType
                        ' Any of these four heat rate items also copies HexType. The copied heat
                        ' rate is then read under the source junction's heat exchanger type.
                        Case Is = jctheatexchlistItems.jctheatexchHeatRate, jctheatexchlistItems.jctheatexchExitTemp, jctheatexchlistItems.jctheatexchTempRise, jctheatexchlistItems.jctheatexchEnthRise
                            HeatRate = SourceJHeatExch.HeatRate
                            HeatRateUnits = SourceJHeatExch.HeatRateUnits
                            HexType = SourceJHeatExch.HexType
                        Case Is = jctheatexchlistItems.jctheatexchHeatCurveParams
                            HeatRateCurveUnits = SourceJHeatExch.HeatRateCurveUnits
                            HeatRateFlowType = SourceJHeatExch.HeatRateFlowType
                            HeatRateFlowUnits = SourceJHeatExch.HeatRateFlowUnits
                            HeatRateMaxGraphX = SourceJHeatExch.HeatRateMaxGraphX
                            HeatRateCurveFitType = SourceJHeatExch.HeatRateCurveFitType
                            NumHeatRateCurveFitConsts = SourceJHeatExch.NumHeatRateCurveFitConsts
                            For j = 0 To NumHeatRateCurveFitConsts - 1
                                HeatRateCurveFitConstant(j) = SourceJHeatExch.HeatRateCurveFitConstant(j)
                            Next j
                            ' This follows the same remove-then-add rule as the loss raw data
                            ' file. The references are keyed by the parent junction's number and
                            ' the current scenario. NumTubes is reused here only to test the
                            ' returned count.
                            If HeatRateRawDataFileName <> SourceJHeatExch.HeatRateRawDataFileName Then
                                If Not EmptyString(HeatRateRawDataFileName) Then
                                    'remove reference to this file from the master file list
                                    'only if this junction is not linked to the master H-Q Junction
                                    RawDataManager.RemoveRawDataReference(HeatRateRawDataFileName, JctObj(ParentJctIndex).Number, ScenarioMgr.CurrentNumber)
                                End If
                                'set the name of the raw data file reference
                                HeatRateRawDataFileName = SourceJHeatExch.HeatRateRawDataFileName
                                If Not EmptyString(HeatRateRawDataFileName) Then
                                    NumTubes = RawDataManager.AddRawDataReference(HeatRateRawDataFileName, JctObj(ParentJctIndex).Number, ScenarioMgr.CurrentNumber, 1)
                                    If NumTubes = 0 Then
                                        ' A 0 count leaves the name as "None", so an empty or
                                        ' failed reference is never kept.
                                        HeatRateRawDataFileName = "None"
                                    Else
                                    End If
                                Else
                                End If
                            End If
                        Case Is = jctheatexchlistItems.jctheatexchSecondFlow
                            SecondFlowRate = SourceJHeatExch.SecondFlowRate
                            SecondFlowRateUnits = SourceJHeatExch.SecondFlowRateUnits
                            ' HexType is taken from the source only when this junction's current
                            ' type is 0, 7, 8, 10, 11 or 12. Every other type keeps its own
                            ' HexType and gets only the secondary value. The same rule repeats for
                            ' each secondary-side item below.
                            Select Case HexType
                                Case 0, 7 To 8, 10 To 12
                                    HexType = SourceJHeatExch.HexType
                                Case Else
                                    'do nothing
                            End Select
                        Case Is = jctheatexchlistItems.jctheatexchSecondSpecHeat
                            SecondSpecificHeat = SourceJHeatExch.SecondSpecificHeat
                            SecondSpecificHeatUnits = SourceJHeatExch.SecondSpecificHeatUnits
                            Select Case HexType
                                Case 0, 7 To 8, 10 To 12
                                    HexType = SourceJHeatExch.HexType
                                Case Else
                                    'do nothing
                            End Select
                        Case Is = jctheatexchlistItems.jctheatexchSecondTemp
                            SecondInletTemp = SourceJHeatExch.SecondInletTemp
                            SecondInletTempUnits = SourceJHeatExch.SecondInletTempUnits
                            Select Case HexType
                                Case 0, 7 To 8, 10 To 12
                                    HexType = SourceJHeatExch.HexType
                                Case Else
                                    'do nothing
                            End Select
                        Case Is = jctheatexchlistItems.jctheatexchSecondArea
                            SecondArea = SourceJHeatExch.SecondArea
                            SecondAreaUnits = SourceJHeatExch.SecondAreaUnits
                            Select Case HexType
                                Case 0, 7 To 8, 10 To 12
                                    HexType = SourceJHeatExch.HexType
                                Case Else
                                    'do nothing
                            End Select
                        Case Is = jctheatexchlistItems.jctheatexchSecondConvCoeff
                            'load up the values in to the second convection coefficient from the from the grid
                            SecondConvCoefficient = SourceJHeatExch.SecondConvCoefficient
                            SecondConvCoefficientUnits = SourceJHeatExch.SecondConvCoefficientUnits
                            Select Case HexType
                                Case 0, 7 To 8, 10 To 12
                                    HexType = SourceJHeatExch.HexType
                                Case Else
                                    'do nothing
                            End Select
                        Case Is = jctheatexchlistItems.jctheatexchDesignFactorHeatTransfer
                            'copny over the design factor value
                            DesignFactorHeatTransfer = SourceJHeatExch.DesignFactorHeatTransfer
                        Case Is = jctheatexchlistItems.jctheatexchlistFirstTransientData
                            'Transfer over the values from the transient data item
                            ClearAllTransientData(0, False)
                            Me.TransientData(0).CopyMeFrom(SourceJHeatExch.TransientData(0))
                            ' PctDependentValues is shared by both transient sets. Ticking either
                            ' set overwrites it with the source value.
                            PctDependentValues = SourceJHeatExch.PctDependentValues
                        Case Is = jctheatexchlistItems.jctheatexchlistSecondTransientData
                            'Transfer over the values from the transient data item
                            ClearAllTransientData(1, False)
                            Me.TransientData(1).CopyMeFrom(SourceJHeatExch.TransientData(1))
                            PctDependentValues = SourceJHeatExch.PctDependentValues
                        Case Is = jctheatexchlistItems.jctheatexchlistTransientSpecialCondition
                            TransientSpecialCondition = SourceJHeatExch.TransientSpecialCondition
                        Case Is = jctheatexchlistItems.jctheatexchlistRepeatTransient
                            'Copy over the variables associated with time
                            RepeatTransient(0) = SourceJHeatExch.RepeatTransient(0)
                            RepeatTransient(1) = SourceJHeatExch.RepeatTransient(1)
                        Case Is = jctheatexchlistItems.jctheatexchlistAbsoluteTime
                            AbsoluteTime = SourceJHeatExch.AbsoluteTime
                        Case Is = jctheatexchlistItems.jctheatexchlistFirstEvent
                            ' Event slot 0 is copied field by field. Slot 1 is handled by the next
                            ' item.
                            EventParameter(0) = SourceJHeatExch.EventParameter(0)
                            EventOperator(0) = SourceJHeatExch.EventOperator(0)
                            EventValue(0) = SourceJHeatExch.EventValue(0)
                            EventValueUnits(0) = SourceJHeatExch.EventValueUnits(0)
                            EventFirstLocation(0) = SourceJHeatExch.EventFirstLocation(0)
                            EventFirstObject(0) = SourceJHeatExch.EventFirstObject(0)
                            EventSecondLocation(0) = SourceJHeatExch.EventSecondLocation(0)
                            EventSecondObject(0) = SourceJHeatExch.EventSecondObject(0)
                        Case Is = jctheatexchlistItems.jctheatexchlistSecondEvent
                            EventParameter(1) = SourceJHeatExch.EventParameter(1)
                            EventOperator(1) = SourceJHeatExch.EventOperator(1)
                            EventValue(1) = SourceJHeatExch.EventValue(1)
                            EventValueUnits(1) = SourceJHeatExch.EventValueUnits(1)
                            EventFirstLocation(1) = SourceJHeatExch.EventFirstLocation(1)
                            EventFirstObject(1) = SourceJHeatExch.EventFirstObject(1)
                            EventSecondLocation(1) = SourceJHeatExch.EventSecondLocation(1)
                            EventSecondObject(1) = SourceJHeatExch.EventSecondObject(1)
                        Case Is = jctheatexchlistItems.jctheatexchlistLossMultipliers
                            'loss multipliers
                            ClearAllLossMultipliers(False)
                            mvarLossMultipliers.CopyMeFrom(SourceJHeatExch.LossMultipliers)
                            ' The unit factor is recomputed after the copy so it matches the new
                            ' multiplier set.
                            SetLossMultDiamUnitFactor()
                        Case Is = jctheatexchlistItems.jctheatexchOptFlag
                            OptimizeFlag = SourceJHeatExch.OptimizeFlag
                        Case Is = jctheatexchlistItems.jctheatexchTubeType
                            TubeMaterial = SourceJHeatExch.TubeMaterial
                            TubeSize = SourceJHeatExch.TubeSize
                            TubeType = SourceJHeatExch.TubeType
                            TubeID = SourceJHeatExch.TubeID
                            TubeIDUnits = SourceJHeatExch.TubeIDUnits
                        Case Is = jctheatexchlistItems.jctheatexchTubeRoughness
                            RoughnessDB = SourceJHeatExch.RoughnessDB
                            RoughnessType = SourceJHeatExch.RoughnessType
                            Roughness = SourceJHeatExch.Roughness
                            RoughnessUnits = SourceJHeatExch.RoughnessUnits
                        Case Is = jctheatexchlistItems.jctheatexchTubeScaleFactor
                            ScaleFactor = SourceJHeatExch.ScaleFactor
                        Case Is = jctheatexchlistItems.jctheatexchTubeTotalNum
                            TotalNumTubes = SourceJHeatExch.TotalNumTubes
                        Case Is = jctheatexchlistItems.jctheatexchTubeNumPasses
                            NumPasses = SourceJHeatExch.NumPasses
                        Case Is = jctheatexchlistItems.jctheatexchTubePctBlocked
                            PctBlockedTubes = SourceJHeatExch.PctBlockedTubes
                        Case Is = jctheatexchlistItems.jctheatexchTubeLength
                            TubeLengthPerPass = SourceJHeatExch.TubeLengthPerPass
                            TubeLengthUnits = SourceJHeatExch.TubeLengthUnits
                        Case Is = jctheatexchlistItems.jctheatexchTubeAddLoss
                            AdditionalLossFactor = SourceJHeatExch.AdditionalLossFactor
                        Case Else
                            'do nothing
                    End Select
                End If
            Next i
        End With
        ' This releases the reference to the source junction's HeatExchanger. The source object
        ' itself is not changed by this method.
        SourceJHeatExch = Nothing
        'check to see if the loss type got messed up
        If LossType = 0 Then
            'set to next best available
            LossType = 1
            ' A loss type of 0 left over after the copy is replaced by type 1, with LossValueUser
            ' set to -1 alongside it.
            LossValueUser = -1
        End If
        'do any remaining work on the data
        LoadFlag = False
        ' The base area and loss factor are recomputed once, after the loop, so they see every
        ' copied item whatever the grid row order. LoadFlag is False while these two calls run.
        CalcBaseArea()
        UpdateLossFactor(GlobalDeclarations.diaChangeEnum.diaInput)
        ' The caller's LoadFlag is restored only here. An early exit would leave it True.
        LoadFlag = CurrentLoadFlag
    End Function

End Class
