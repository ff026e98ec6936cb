' Keeps a heat-exchanger junction's data in two forms: user-entered values with unit strings, and
' the same values converted to solver units. SetupInitialSolverData zeroes the solver fields,
' fills the ones that apply to HexType, writes a reference density into the parent junction in
' JctObj, links a paired thermal junction and finally sets the solver loss value. GSC parameter
' indices 0 to 8 name the same fields in TransferXTSAndGSCValuesToSolver,
' GetSolverValueInUserUnits and TransferSolverValuesToUser. TransferSolverValuesToUser copies
' solver results into the user fields and saves the old values, which a later call with ResetFlag
' set restores. ChangeJctSpecificParams validates edits against HexType and LossType, and the
' loss-multiplier data set maps a diameter taken from the base area to a loss multiplier.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class CJctHeatExch
    '********************************************************************************************
    '* File:  CJctHeatExch
    '*
    '* Description:  Defines a heat exchanger type of junction of pipeNet.  This object is the
    '*     interface class between the flow network in pipeNet and the heat exchanger
    '*     elements, which are imbedded in the junction data object.
    '*
    '* General Assumptions:  All heat flow is assumed to be internal to the junction.  The
    '*     heat exchanger network for a given junction is defined by the data forming the
    '*     heat exchanger elements.
    '********************************************************************************************

#Region "Private Class Variables Declarations"

    ''' <summary>
    ''' SetupInitialSolverData uses HexType to pick which solver fields to fill: 0 uses a heat rate,
    ''' 1 to 6 and 9 use secondary-side data, 7 and 8 a discharge temperature, 10 a temperature rise
    ''' and 11 an enthalpy rise. ChangeJctSpecificParams uses it to decide which edits are allowed.
    ''' </summary>
    Public HexType As Integer 'for HEX, can be 0 to 6 with 0 for heat rate specified or 1 - 6 for designed hex
    Public LossType As Integer 'for HEX, 0(no loss specified), 1(use loss coeff), 2(loss mult * curves), 3(md)
    Public NumCurveFitConsts As Integer
    Private mvarCurveFitConstant() As Single 'curve fit coefficients for loss cdCurve
    ''' <summary>
    ''' The meaning depends on HexType. It is a heat rate for 0, an absolute temperature for 7 and
    ''' 8, a temperature difference for 10 and an enthalpy rise for 11, always in HeatRateUnits.
    ''' </summary>
    Public HeatRate As Single 'for HEXHeatRate, value specified in HexType
    Public HeatRateUnits As String 'units of heat rate
    Public SecondFlowRate As Single ' secondary fluid flow rate if HexType > 0
    Public SecondFlowRateUnits As String ' secondary fluid flow rate units
    Public SecondSpecificHeat As Single ' secondary fluid specific heat if HexType > 0
    Public SecondSpecificHeatUnits As String ' secondary fluid specific heat units
    Public SecondInletTemp As Single ' secondary fluid flow inlet temp if HexType > 0
    Public SecondInletTempUnits As String ' secondary fluid flow inlet temp units
    Public SecondArea As Single ' secondary fluid flow area if HexType > 0
    Public SecondAreaUnits As String ' secondary fluid flow area units
    Public SecondConvCoefficient As Single  ' secondary fluid flow energy coefficient if HexType > 0
    Public SecondConvCoefficientUnits As String ' secondary fluid flow energy coefficient units

    '    'POSSIBLY OBSOLETE AND NEED TO BE REPLACED WITH osProperty
    '    'HEAT RATE CURVE FIT
    Public NumHeatRateCurveFitConsts As Integer
    Private mvarHeatRateCurveFitConstant() As Single
    Public DesignFactorHeatTransfer As Single

    ''' <summary>
    ''' Assigning LossValueUser writes this field and also copies it into mvarSolverLossValue, so
    ''' the two match until solver code changes the solver copy.
    ''' </summary>
    Public mvarUserLossValue As Single
    Private mvarBaseAreaType As Integer
    Private mvarBaseAreaValue As Single
    Private mvarBaseAreaUnits As String
    ''' <summary>
    ''' Tag of the paired junction, not an index. A value above zero means a link is active.
    ''' ConnectThermalLink turns it into LinkThermalToHexIndex through JctIndexFromTag, and
    ''' BreakThermalLink sets the partner's copy to -1.
    ''' </summary>
    Public LinkThermalToHexNumber As Integer
    ''' <summary>
    ''' X holds diameter in XUnits. Y group 1 holds the multiplier and group 2 the actual loss, as
    ''' added by AddLossMultiplier.
    ''' </summary>
    Private mvarLossMultipliers As CRawDataSet 'loss multiplier vs cd
    Private mvarOptimizeFlag As Integer
    Public RefDensityType As refdensityEnum
    Public RefDensityUserValue As Single 'saved reference density or value
    Public RefDensityUserUnits As String 'units of density

    'MULTIDEMENSIONAL LOSS
    Private mvarNumMDParameters As Integer
    Private mvarMDParameters() As Integer

    'UNSTEADY
    Public HexHeatRate As Single  'actual value used in computations
    Public HexCSecond As Single
    Public HexInletTemp As Single
    Public HexU As Single
    Public HexArea As Single
    Private mvarBaseAreaSqFt As Single 'BaseAreaRatio * CrossSectionArea

    ''' <summary>
    ''' Set in three places: by the LossValueUser setter, by SetSolverLossValue when LossType is 1,
    ''' and by GSC parameter 0 in TransferXTSAndGSCValuesToSolver.
    ''' </summary>
    Private mvarSolverLossValue As Single 'fully corrected value of HEX Loss value when converted from app user
    Public DischargeTemperatureR As Single
    Public TemperatureRiseR As Single
    Public EnthalpyRise As Single
    Private mvarHeatRateCurveFitConstantSolver() As Single

    Public LinkThermalToHexIndex As Integer 'index of hex object to link thermal node to
    ''' <summary>
    ''' Set in SetupInitialSolverData. Of two junctions linked to each other at different indices,
    ''' only the one with the lower ParentJctIndex gets True.
    ''' </summary>
    Public PrimaryLink As Boolean 'true if in hex, this thermal needs to be primary link
    Private mvarTransientSpecialCondition As Integer
    Public ParentJctIndex As Integer
    ''' <summary>
    ''' These Stored fields keep the user values that TransferSolverValuesToUser overwrote, so that
    ''' a call with ResetFlag True can put them back.
    ''' </summary>
    Private mvarStoredLossValueUser As Single
    Private mvarStoredHeatRate As Single
    Private mvarStoredSecondArea As Single
    Private mvarStoredSecondConvCoefficient As Single
    Private mvarStoredSecondFlowRate As Single
    Private mvarStoredSecondInletTemp As Single

#End Region

#Region "Public Class Variables Declarations"

    'Flags that show the properties that a junction has
    Public JctCostDBDesc As String 'special sizing descriptor for the junction cost model
    Public JctHasPipeValues As Boolean 'flag if the junction has pipe values in it
    Public JctHasRestrictedArea As Boolean
    Public JctHasCostData As Boolean
    Public JctHasConstraints As Boolean 'flag is the junction has dynamic data
    Public JctSupportsSpecialCondition As Boolean
    Public JctSupportsTransientDataInOutfile As Boolean
    Public JctSupportsTransientData As Boolean
    Public JctHasEvents As Boolean 'flag if the junction has events
    Public JctDirectionalType As Boolean
    Public JctSupportsReferencePressure As Boolean

    'STEADY STATE
    Public OutputVolFlowAcc As Single 'accumulated volume flow rate
    Public OutputMassFlowAcc As Single 'accumulated mass flow rate
    Public OutputEnergyAcc As Single
    ''' <summary>
    ''' These solver fields are zeroed at the start of SetupInitialSolverData. Only the ones that
    ''' match HexType are filled again, so the rest stay at zero.
    ''' </summary>
    Public HeatRateSolver As Single
    Public DischargeTemperatureSolver As Single
    Public TemperatureRiseSolver As Single
    Public EnthalpyRiseSolver As Single

    Public SecondAreaSolver As Single
    Public SecondConvCoefficientSolver As Single
    Public SecondFlowRateSolver As Single
    Public SecondInletTempSolver As Single
    Public SecondSpecificHeatSolver As Single

    'TRANSIENT
    Private mvarHexTubeObj As CPipe

    ''' <summary>
    ''' Multiplies a diameter in feet to give the loss-multiplier set's X units. It is 1 when those
    ''' units are not recognized and is recomputed only by SetLossMultDiamUnitFactor.
    ''' </summary>
    Private lossMultDiamUnitFactor As Single
    ''' <summary>
    ''' Reset to 1 by ClearAllLossMultipliers and set by UpdateLossFactor. It is read through
    ''' LossMultiplierValue, which falls back to 1.
    ''' </summary>
    Private mvarLossMultiplierValue As Single

#End Region

#Region "Public Class Methods Code"

    ''' <summary>
    ''' Only LossType 1 copies the value into the solver loss. Every other LossType leaves
    ''' mvarSolverLossValue as it is. SetupInitialSolverData calls this last, with LossValueUser.
    ''' </summary>
    Public Sub SetSolverLossValue(ByRef NewValue As Double)
        '********************************************************************************************
        '* Procedure:  SetSolverLossValue
        '*
        '* Description:  Sets the internal variable holding the solver pressure
        '*
        '* Properties used: LossType
        '*
        '* Date began:     1/28/02
        '********************************************************************************************

        Select Case LossType
            Case 1                          'loss value
                ' CSng narrows the Double argument to the Single field.
                mvarSolverLossValue = CSng(NewValue)
        End Select
    End Sub

    ''' <summary>
    ''' Writes ValueToSet straight into the solver field chosen by GSCParameter, with no unit
    ''' conversion, so the caller must pass solver units. It acts only for the All and GSC value
    ''' types. Indices outside 0 to 8 do nothing, and no index reaches SecondSpecificHeatSolver.
    ''' </summary>
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
        '********************************************************************************************
        '* Procedure:  TransferXTSAndGSCValuesToSolver
        '*
        '* Description:  Sets the solver value of the GSC given the type of variable
        '*
        '* Date began:     3/5/08
        '********************************************************************************************
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case 0
                    mvarSolverLossValue = ValueToSet
                Case 1
                    HeatRateSolver = ValueToSet
                Case 2
                    DischargeTemperatureSolver = ValueToSet
                Case 3
                    TemperatureRiseSolver = ValueToSet
                Case 4
                    EnthalpyRiseSolver = ValueToSet
                Case 5
                    SecondAreaSolver = ValueToSet
                Case 6
                    SecondConvCoefficientSolver = ValueToSet
                Case 7
                    SecondFlowRateSolver = ValueToSet
                Case 8
                    SecondInletTempSolver = ValueToSet
            End Select
        End If
    End Sub

    Public Sub TransientUpdate()
        '********************************************************************************************
        '* Procedure:  TransientUpdate
        '*
        '* Description:  Determines whether a transient update of flow variables can be applied to the object.
        '*
        '* Date began:     5/21/10
        '********************************************************************************************

    End Sub

    ''' <summary>
    ''' Gives back the solver value for GSCParameter converted to the user's units, passes the raw
    ''' solver value out through SolverValue and names the units in ReturnUnits. Other value types,
    ''' and indices outside 0 to 8, return 0 and leave SolverValue as it was passed. For example, if
    ''' HeatRateSolver is 10 and Convert_From_Btu_p_s gives 2 for HeatRateUnits, the result is 20.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        '********************************************************************************************
        '* Procedure:  GetSolverValueInUserUnits
        '*
        '* Description:  Gets the solver value of the GSC in the user units for the specified GSC parameter
        '*               or if there is no solver value set, gets the value in user untits
        '*
        '* Date began:     3/5/08
        '********************************************************************************************
        Dim valueToReturn As Single

        ' Cleared first, so a call that no case handles returns empty units.
        ReturnUnits = ""
        Select Case solverValueType
            Case solverValueTypeEnum.solverValueTypeGSC
                Select Case GSCParameter
                    Case 0 'handle the fictitious special case when within a header
                        ' The loss value has no units, so it is returned as it is, with units
                        ' "None".
                        SolverValue = mvarSolverLossValue
                        valueToReturn = mvarSolverLossValue
                        ReturnUnits = "None"
                    Case 1 'handle the Heat Rate
                        SolverValue = HeatRateSolver
                        valueToReturn = HeatRateSolver * Convert_From_Btu_p_s(HeatRateUnits)
                        ReturnUnits = HeatRateUnits
                    Case 2 ' handle the DischargeTemperaturey
                        SolverValue = DischargeTemperatureSolver
                        ' Temperatures go through ConvertTemperature rather than a plain factor,
                        ' because a unit change for absolute temperature can need an offset as
                        ' well as a scale.
                        valueToReturn = ConvertTemperature(DischargeTemperatureSolver, "", HeatRateUnits)
                        ReturnUnits = HeatRateUnits
                    Case 3 ' handle the TemperatureRise
                        SolverValue = TemperatureRiseSolver
                        valueToReturn = TemperatureRiseSolver * Convert_From_DeltaRankine(HeatRateUnits)
                        ReturnUnits = HeatRateUnits
                    Case 4 ' handle the EnthalpyRise
                        SolverValue = EnthalpyRiseSolver
                        valueToReturn = EnthalpyRiseSolver * Convert_From_Btu_p_lbm(HeatRateUnits)
                        ReturnUnits = HeatRateUnits
                    Case 5 ' handle the SecondArea
                        SolverValue = SecondAreaSolver
                        valueToReturn = SecondAreaSolver * Convert_From_Feet_Squared(SecondAreaUnits)
                        ReturnUnits = SecondAreaUnits
                    Case 6 ' handle the SecondConvCoefficient
                        SolverValue = SecondConvCoefficientSolver
                        valueToReturn = SecondConvCoefficientSolver * Convert_From_Btu_p_hr_ft2_R(SecondConvCoefficientUnits)
                        ReturnUnits = SecondConvCoefficientUnits
                    Case 7 ' handle the SecondFlowRate
                        SolverValue = SecondFlowRateSolver
                        valueToReturn = SecondFlowRateSolver * Convert_from_lbm_s(SecondFlowRateUnits)
                        ReturnUnits = SecondFlowRateUnits
                    Case 8 ' handle the SecondInletTemp
                        SolverValue = SecondInletTempSolver
                        valueToReturn = ConvertTemperature(SecondInletTempSolver, "", SecondInletTempUnits)
                        ReturnUnits = SecondInletTempUnits
                End Select
        End Select
        GetSolverValueInUserUnits = valueToReturn
    End Function

    ''' <summary>
    ''' Must run before any solver value is read or transferred. It zeroes every GSC and energy
    ''' solver field, so values left from an earlier run never carry over. Only the fields that
    ''' match HexType are filled again.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        '********************************************************************************************
        '* Procedure:  SetupInitialSolverData
        '*
        '* Description:  Fills solver variables from the user data
        '*
        '* Date began:     5/21/09
        '********************************************************************************************

        Dim FlowObj As CJctCommon
        '           *** STEADY STATE AND TRANSIENT RUNS ***

        'Zero out change in TAF and GSC parameters
        HeatRateSolver = 0
        SecondAreaSolver = 0
        SecondConvCoefficientSolver = 0
        SecondFlowRateSolver = 0
        SecondInletTempSolver = 0

        'zero out change in TAF and GSC energy parameters
        DischargeTemperatureSolver = 0
        TemperatureRiseSolver = 0
        EnthalpyRiseSolver = 0
        SecondSpecificHeatSolver = 0

        'OCT 30,'97  ROUTINE  EVALUATES REF DENSITY AND STORES IN MEMORY

        If ParentJctIndex > 0 Then
            ' The reference density goes onto the parent junction's CurveRefDensitySolver, not
            ' onto this object. A value of -1 means no correction, and it is also used when the
            ' user's units are not recognized.
            FlowObj = JctObj(ParentJctIndex)
            Select Case RefDensityType
                Case refdensityEnum.NoCorrection
                    FlowObj.CurveRefDensitySolver = -1
                Case refdensityEnum.WaterAtSTP
                    ' Fixed constant used for the WaterAtSTP choice.
                    FlowObj.CurveRefDensitySolver = 62.375!
                Case refdensityEnum.UserSpecified
                    'assume default of OLD system unit which was English
                    If UnitsExist(RefDensityUserUnits) Then
                        ' Converted with Convert_To_lbm_ft3, so the parent junction holds the same
                        ' units whether the value came from this branch or from the constant
                        ' above.
                        FlowObj.CurveRefDensitySolver = RefDensityUserValue * Convert_To_lbm_ft3(RefDensityUserUnits)
                    Else
                        FlowObj.CurveRefDensitySolver = -1
                    End If
            End Select
            ' Releases the local reference only. The parent junction keeps the value it was given.
            FlowObj = Nothing
        End If

        'EVALUATE HEX VALUES AND STORE LOCALLY
        '---------------TABLE VII-b
        Select Case HexType

            ' Heat-rate HEX: the user rate is scaled to solver units, and HexHeatRate gets the
            ' same number for the unsteady calculation.
            Case 0 'value given in heat rate
                HeatRateSolver = HeatRate * Convert_To_Btu_p_s(HeatRateUnits)
                HexHeatRate = HeatRateSolver

            ' Area and coefficient are converted for every secondary-side type, whether linked or
            ' not, because ConnectThermalLink copies these solver values to the partner.
            Case 1, 2, 3, 4, 5, 6, 9 'direct or designed HEX  area, conv coeff and heat rate
                SecondAreaSolver = SecondArea * Convert_To_Feet_Squared(SecondAreaUnits)
                SecondConvCoefficientSolver = SecondConvCoefficient * Convert_To_Btu_p_hr_ft2_R(SecondConvCoefficientUnits)
                ' When linked, the flow, inlet temperature and specific heat solver fields stay at
                ' the zeros set above, and HexCSecond and HexInletTemp keep whatever they held
                ' before.
                If LinkThermalToHexNumber <= 0 Then
                    'don't load second values if thermal network is linked
                    SecondFlowRateSolver = SecondFlowRate * Convert_To_lbm_s(SecondFlowRateUnits)
                    SecondInletTempSolver = ConvertTemperature(SecondInletTemp, SecondInletTempUnits, "Deg. R")
                    SecondSpecificHeatSolver = SecondSpecificHeat * Convert_To_Btu_p_lbm_R(SecondSpecificHeatUnits)

                    'TRANSIENT
                    HexCSecond = SecondFlowRateSolver * SecondSpecificHeatSolver
                    HexInletTemp = SecondInletTempSolver
                End If
                'TRANSIENT
                'set these here for initial failure calculation
                HexU = SecondConvCoefficientSolver
                HexArea = SecondAreaSolver

            Case 7, 8 'design heat rate (umdret) and temperature (tmpret)
                ' For types 7 and 8, HeatRate holds an absolute temperature, which is converted to
                ' degrees Rankine. DischargeTemperatureR keeps a copy.
                DischargeTemperatureSolver = ConvertTemperature(HeatRate, HeatRateUnits, "Deg. R")
                DischargeTemperatureR = DischargeTemperatureSolver

            Case 10  'design temperature rise (dtret)
                ' A temperature rise is a difference, so it is only scaled by a factor. Unlike
                ' cases 7 and 8, no offset is applied.
                TemperatureRiseSolver = HeatRate * GetConversionFactor(26, HeatRateUnits, "Deg. R")
                TemperatureRiseR = TemperatureRiseSolver

            Case 11  'design enthalpy rise
                EnthalpyRiseSolver = HeatRate * Convert_To_Btu_p_lbm(HeatRateUnits)
                EnthalpyRise = EnthalpyRiseSolver

            ' Other HexType values fill nothing, so all HEX solver fields stay at zero.
            Case Else 'illegal
        End Select

        'Loss and Area Ratio Cd-Curve link to heat rates
        PrimaryLink = False
        If LinkThermalToHexNumber > 0 Then 'there is a thermal link being done
            ' Runs after the secondary area and coefficient solver values above are set, so the
            ' partner receives the current converted values.
            ConnectThermalLink()
            If ParentJctIndex < LinkThermalToHexIndex Then PrimaryLink = True
        End If

        ' Runs last. For LossType 1 it resets the solver loss to the user value and replaces any
        ' GSC value set earlier.
        SetSolverLossValue(LossValueUser)
    End Sub

    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
        '********************************************************************************************
        '* Procedure:  SetupTransientData
        '*
        '* Description:  Fills transient solver variables.  This passes all parameters which are
        '*               not two-way.
        '*
        '* Date began:     5/21/09
        '********************************************************************************************
    End Sub

    ''' <summary>
    ''' With ResetFlag False, it saves the current user field in its Stored field and replaces it
    ''' with the solver value in user units. With ResetFlag True, it restores the saved value. Call
    ''' False before True: a second False call saves the already-replaced value. Example: HeatRate
    ''' 100 and a converted solver value of 120 give HeatRate 120 and a stored 100, and the reset
    ''' brings back 100. Indices 2, 3 and 4 have no case and are left alone.
    ''' </summary>
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
        '********************************************************************************************
        '* Procedure:  TransferSolverValuesToUser
        '*
        '* Description:  Transfers Solver values to the primary user data
        '*
        '* Date began:     5/21/09
        '********************************************************************************************
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case 0 'handles the special fictitious value when within a header
                    If ResetFlag = False Then
                        mvarStoredLossValueUser = LossValueUser
                        ' This assignment goes through the LossValueUser setter, so the solver
                        ' loss value is overwritten too.
                        LossValueUser = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        ' On reset, the setter also copies the restored user loss into the solver
                        ' loss.
                        LossValueUser = mvarStoredLossValueUser
                    End If

                Case 1 'handles the Heat Rate
                    If ResetFlag = False Then
                        mvarStoredHeatRate = HeatRate
                        HeatRate = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        HeatRate = mvarStoredHeatRate
                    End If

                Case 5 'handles the Second Area
                    If ResetFlag = False Then
                        mvarStoredSecondArea = SecondArea
                        SecondArea = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        SecondArea = mvarStoredSecondArea
                    End If

                Case 6 'handles the Second Conv Coefficient
                    If ResetFlag = False Then
                        mvarStoredSecondConvCoefficient = SecondConvCoefficient
                        SecondConvCoefficient = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        SecondConvCoefficient = mvarStoredSecondConvCoefficient
                    End If

                Case 7 'handles the Second Flow Rate
                    If ResetFlag = False Then
                        mvarStoredSecondFlowRate = SecondFlowRate
                        SecondFlowRate = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        SecondFlowRate = mvarStoredSecondFlowRate
                    End If

                Case 8 'handles the Second Inlet Temp
                    If ResetFlag = False Then
                        mvarStoredSecondInletTemp = SecondInletTemp
                        SecondInletTemp = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)

                    Else
                        SecondInletTemp = mvarStoredSecondInletTemp
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Breaks only the partner's side: the partner's link number becomes -1, and its definition is
    ''' then checked again through IsJctDefined. This junction's own LinkThermalToHexNumber is left
    ''' unchanged.
    ''' </summary>
    Public Sub BreakThermalLink()
        'breaks thermal link to junction
        'break link to thermal junction
        If LinkThermalToHexNumber > 0 Then
            LinkThermalToHexIndex = JctIndexFromTag(LinkThermalToHexNumber)
            If LinkThermalToHexIndex > 0 Then
                ' Acts only when the partner is junction type 15 and this object belongs to a
                ' parent junction, which are the same conditions ConnectThermalLink uses.
                If JctObj(LinkThermalToHexIndex).JctType = 15 And ParentJctIndex > 0 Then
                    JctObj(LinkThermalToHexIndex).JHeatExch.LinkThermalToHexNumber = -1
                    Dim ierror As Integer
                    ierror = JctObj(LinkThermalToHexIndex).IsJctDefined(False, True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the exchanger type and the secondary-side geometry from this junction to the junction
    ''' named by LinkThermalToHexNumber, and points that junction back at this one. It does nothing
    ''' unless the tag resolves to a type-15 junction and ParentJctIndex is positive.
    ''' </summary>
    Public Sub ConnectThermalLink()
        '********************************************************************************************
        '* Procedure:  ConnectThermalLink  *** SUBROUTINE ***
        '*
        '* Description: Connects the thermal node to the Primary Link of the CJctHEX object used
        '*              to obtain the system state values. This must be done last after the primary
        '*              NETwork is setup.
        '*
        '* Date began:     7/2/2012
        '********************************************************************************************
        Dim ThisJctObj As CJctHeatExch

        If LinkThermalToHexNumber > 0 Then
            LinkThermalToHexIndex = JctIndexFromTag(LinkThermalToHexNumber)

            If LinkThermalToHexIndex > 0 AndAlso JctObj(LinkThermalToHexIndex).JctType = 15 AndAlso ParentJctIndex > 0 Then '=cmplxThermalNode
                ThisJctObj = JctObj(LinkThermalToHexIndex).JHeatExch

                ThisJctObj.HexType = HexType
                ' Makes the link two-way: the partner's tag now names this junction's parent, so
                ' the partner's own setup can find it in turn.
                ThisJctObj.LinkThermalToHexNumber = JctObj(ParentJctIndex).Number

                'new variables
                ThisJctObj.SecondArea = Me.SecondArea
                ThisJctObj.SecondAreaUnits = Me.SecondAreaUnits
                ThisJctObj.SecondConvCoefficient = Me.SecondConvCoefficient
                ThisJctObj.SecondConvCoefficientUnits = Me.SecondConvCoefficientUnits
                ' Only the area, the coefficient and the design factor are copied. The flow, inlet
                ' temperature and specific heat are not.
                ThisJctObj.DesignFactorHeatTransfer = Me.DesignFactorHeatTransfer
                ' A linked exchanger set up before this one takes the link, area and coefficient
                ' in solver units too.
                ThisJctObj.LinkThermalToHexIndex = ParentJctIndex
                ThisJctObj.SecondAreaSolver = SecondAreaSolver
                ThisJctObj.SecondConvCoefficientSolver = SecondConvCoefficientSolver
                ThisJctObj = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on PrameterID. For most IDs, ChangeIntegerValue or ChangeSingleValue applies
    ''' ChangeCode to a copy of the current value and writes any error into the return value through
    ''' ByRef. The field is updated only when that step succeeds and the range check passes. IDs
    ''' that do not apply to the current HexType or LossType return chngerrParamConflict.
    ''' </summary>
    Public Function ChangeJctSpecificParams(ByRef PrameterID As COMPDATA.ChangeParamsEnum, ByRef ChangeCode As COMPDATA.ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As COMPDATA.ChangeObjErrorEnum
        ' In EXE mode a runtime error continues at the next statement, so the return value can
        ' stay chngerrNone after a step fails.
        If EXE_Mode Then On Error Resume Next
        Dim tempR As Single
        ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone
        Dim intValue As Integer
        Dim singleValue As Single
        Select Case PrameterID
            ' Only checks that the value is 0 or 2. Nothing is stored for this parameter.
            Case COMPDATA.ChangeParamsEnum.prmPipeSpecialCond
                intValue = NewIntParam
                If intValue = 0 Or intValue = 2 Then
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone
                Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                End If

            Case COMPDATA.ChangeParamsEnum.prmPipeOptLevel
                ' An OptimizeFlag of -1 rejects every change. Otherwise only the values 0, 2 and 3
                ' are accepted.
                If OptimizeFlag <> -1 Then
                    intValue = OptimizeFlag
                    ChangeIntegerValue(ChangeCode, NewIntParam, intValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        Select Case intValue
                            Case 0, 2, 3
                                OptimizeFlag = intValue
                            Case Else
                                ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctHEXLossValue
                If LossType = 0 Or LossType = 1 Then
                    singleValue = LossValueUser
                    ChangeSingleValue(ChangeCode, NewSingleParam, singleValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        ' Any positive loss is accepted. Zero is accepted only for LossType 1, and
                        ' a negative value is always rejected.
                        If singleValue > 0 Then
                            LossValueUser = singleValue
                        ElseIf singleValue = 0 And LossType = 1 Then
                            LossValueUser = singleValue
                        Else
                            ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctHEXHeatRate
                ' Only the heat-rate type, HexType 0, accepts this edit. No range check is made,
                ' so zero and negative rates are kept.
                If HexType = 0 Then
                    singleValue = HeatRate
                    ChangeSingleValue(ChangeCode, NewSingleParam, singleValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        HeatRate = singleValue
                    End If
                Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctHEXControlTemp
                If HexType = 7 Or HexType = 8 Then
                    singleValue = HeatRate
                    ChangeSingleValue(ChangeCode, NewSingleParam, singleValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        ' The control temperature is stored in HeatRate. A positive value is taken
                        ' as it is. Zero or a negative value is taken only if it converts to above
                        ' 0 degrees Rankine. For example, -40 in Fahrenheit is about 420 R and is
                        ' accepted.
                        If singleValue > 0 Then
                            HeatRate = singleValue
                        Else
                            tempR = ConvertTemperature(singleValue, HeatRateUnits, "deg. R")
                            If tempR > 0 Then
                                HeatRate = singleValue
                            Else
                                ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctHEXSecFlow
                ' Accepted only for HexType 1 to 6, so type 9 is refused here even though setup
                ' treats it as secondary-side. Only strictly positive flows are kept.
                If HexType >= 1 And HexType <= 6 Then
                    singleValue = SecondFlowRate
                    ChangeSingleValue(ChangeCode, NewSingleParam, singleValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        If singleValue > 0 Then
                            SecondFlowRate = singleValue
                        Else
                            ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctHEXSecTemp
                If HexType >= 1 And HexType <= 6 Then
                    singleValue = SecondInletTemp
                    ChangeSingleValue(ChangeCode, NewSingleParam, singleValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        ' Same rule as the control temperature: a value that is not positive is
                        ' kept only if it is above absolute zero in SecondInletTempUnits.
                        If singleValue > 0 Then
                            SecondInletTemp = singleValue
                        Else
                            tempR = ConvertTemperature(singleValue, SecondInletTempUnits, "deg. R")
                            If tempR > 0 Then
                                SecondInletTemp = singleValue
                            Else
                                ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctHEXSecSpecHeat
                If HexType >= 1 And HexType <= 6 Then
                    singleValue = SecondSpecificHeat
                    ChangeSingleValue(ChangeCode, NewSingleParam, singleValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        ' Specific heat must be strictly positive.
                        If singleValue > 0 Then
                            SecondSpecificHeat = singleValue
                        Else
                            ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctHEXSecConvCoef
                If HexType >= 1 And HexType <= 6 Then
                    singleValue = SecondConvCoefficient
                    ChangeSingleValue(ChangeCode, NewSingleParam, singleValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        ' The convection coefficient must be strictly positive.
                        If singleValue > 0 Then
                            SecondConvCoefficient = singleValue
                        Else
                            ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctHEXSecArea
                If HexType >= 1 And HexType <= 6 Then
                    singleValue = SecondArea
                    ChangeSingleValue(ChangeCode, NewSingleParam, singleValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        ' The secondary area must be strictly positive.
                        If singleValue > 0 Then
                            SecondArea = singleValue
                        Else
                            ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctHEXSecDesignFctHT
                ' Accepted for every HexType, with no type check, but the value must be strictly
                ' positive.
                singleValue = DesignFactorHeatTransfer
                ChangeSingleValue(ChangeCode, NewSingleParam, singleValue, ChangeJctSpecificParams)
                If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                    If singleValue > 0 Then
                        DesignFactorHeatTransfer = singleValue
                    Else
                        ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

            Case Else
                ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrInvalidParamID
        End Select
    End Function

    ''' <summary>
    ''' Returns the input unchanged. It removes nothing.
    ''' </summary>
    Public Function RemoveNonCustomData(ByRef InString As String) As String
        If EXE_Mode Then On Error Resume Next
        RemoveNonCustomData = InString
    End Function

    ''' <summary>
    ''' Assigning a new data set is what refreshes lossMultDiamUnitFactor. Changing XUnits on the
    ''' set already held, as ClearAllLossMultipliers does, leaves the factor as it was until
    ''' SetLossMultDiamUnitFactor runs.
    ''' </summary>
    Public Property LossMultipliers() As CRawDataSet
        Get
            LossMultipliers = mvarLossMultipliers
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarLossMultipliers = Value
            SetLossMultDiamUnitFactor()
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored multiplier only when automated sizing is in use and the value is
    ''' positive. Otherwise it returns 1, so callers can multiply by it without checking.
    ''' </summary>
    Public ReadOnly Property LossMultiplierValue() As Single
        Get
            If IsAutomatedSizingUsedAny() Then
                If mvarLossMultiplierValue > 0 Then
                    LossMultiplierValue = mvarLossMultiplierValue
                Else
                    LossMultiplierValue = 1
                End If
            Else
                LossMultiplierValue = 1
            End If
        End Get
    End Property

    ''' <summary>
    ''' The setter recomputes the loss factor only when the area actually changes, so assigning the
    ''' same value again costs nothing.
    ''' </summary>
    Public Property BaseAreaSqFt() As Single
        Get
            BaseAreaSqFt = mvarBaseAreaSqFt
        End Get
        Set(ByVal Value As Single)
            If mvarBaseAreaSqFt <> Value Then
                mvarBaseAreaSqFt = Value
                UpdateLossFactor(diaChangeEnum.diaInput)
            End If
        End Set
    End Property

    Public ReadOnly Property HexTubeObj() As CPipe
        Get
            If EXE_Mode Then On Error Resume Next
            Return mvarHexTubeObj
        End Get
    End Property

    ''' <summary>
    ''' Input types return the user loss and solver types return the solver loss. Any other enum
    ''' value falls through and returns 0.
    ''' </summary>
    Public ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    LossValue = mvarUserLossValue
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue = mvarSolverLossValue
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Setting the user loss also overwrites the solver loss, which discards any value placed there
    ''' through GSC parameter 0.
    ''' </summary>
    Public Property LossValueUser() As Single
        Get
            LossValueUser = mvarUserLossValue
        End Get
        Set(ByVal Value As Single)
            mvarUserLossValue = Value
            mvarSolverLossValue = mvarUserLossValue
        End Set
    End Property

    ''' <summary>
    ''' Each of the three base-area setters stores its value and then reruns CalcBaseArea, so
    ''' changing the type, the value or the units each triggers a recalculation.
    ''' </summary>
    Public Property BaseAreaType() As Integer
        Get
            BaseAreaType = mvarBaseAreaType
        End Get
        Set(ByVal Value As Integer)
            mvarBaseAreaType = Value
            CalcBaseArea()
        End Set
    End Property

    Public Property BaseAreaValue() As Single
        Get
            BaseAreaValue = mvarBaseAreaValue
        End Get
        Set(ByVal Value As Single)
            mvarBaseAreaValue = Value
            CalcBaseArea()
        End Set
    End Property

    Public Property BaseAreaUnits() As String
        Get
            BaseAreaUnits = mvarBaseAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarBaseAreaUnits = Value
            CalcBaseArea()
        End Set
    End Property

    ''' <summary>
    ''' A value of -1 blocks all edits to the optimization level through ChangeJctSpecificParams.
    ''' </summary>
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

    ''' <summary>
    ''' Indexed from 1 to NumMDParams. An index outside that range returns 0.
    ''' </summary>
    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumMDParameters Then
                MDParam = mvarMDParameters(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Indexed from 0 to NumCurveFitConsts - 1, and the array must be sized for at least that
    ''' count. A get outside the range returns 0, and a set outside it is ignored.
    ''' </summary>
    Public Property CurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumCurveFitConsts Then
                CurveFitConstant = mvarCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumCurveFitConsts Then
                mvarCurveFitConstant(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same bounds rule as CurveFitConstant, using NumHeatRateCurveFitConsts.
    ''' </summary>
    Public Property HeatRateCurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumHeatRateCurveFitConsts Then
                HeatRateCurveFitConstant = mvarHeatRateCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumHeatRateCurveFitConsts Then
                mvarHeatRateCurveFitConstant(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shares the NumHeatRateCurveFitConsts bound with the user array, so both arrays must be sized
    ''' for that count.
    ''' </summary>
    Public Property HeatRateCurveFitConstantSolver(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumHeatRateCurveFitConsts Then
                HeatRateCurveFitConstantSolver = mvarHeatRateCurveFitConstantSolver(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumHeatRateCurveFitConsts Then
                mvarHeatRateCurveFitConstantSolver(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value is also pushed to the parent junction when there is one, so both objects always
    ''' report the same condition.
    ''' </summary>
    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarTransientSpecialCondition = Value
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property

    ''' <summary>
    ''' TerminateObject drops the data set entirely. Otherwise the set is emptied and rebuilt with
    ''' four Y groups and every unit set to "None". In both cases the stored multiplier goes back to
    ''' 1.
    ''' </summary>
    Public Sub ClearAllLossMultipliers(Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarLossMultipliers = Nothing
        Else
            With mvarLossMultipliers
                .ClearAllXYData()
                .ResetNumYGroups(4)
                .XUnits = "None"
                .YUnits(1) = "None"
                .YUnits(2) = "None"
                .YUnits(3) = "None"
                .YUnits(4) = "None"
            End With
        End If
        mvarLossMultiplierValue = 1
    End Sub

    ''' <summary>
    ''' Adds the multiplier to Y group 1 and then the actual loss to group 2 at the same diameter.
    ''' It passes the index returned by the first call, so the loss point is tied to the multiplier
    ''' point.
    ''' </summary>
    Public Sub AddLossMultiplier(ByRef Diam As Single, ByRef Multiplier As Single, ByRef LossActual As Single)
        If EXE_Mode Then On Error Resume Next
        Dim multIndex, lossIndex As Integer
        With mvarLossMultipliers
            multIndex = .AddXYData(Diam, Multiplier, 1, -2, False)
            lossIndex = .AddXYData(Diam, LossActual, 2, multIndex, False)
        End With
    End Sub

    ''' <summary>
    ''' Converts the diameter from feet into the set's X units and interpolates the multiplier from
    ''' Y group 1. A result below the GetSpecialOutputFlags(0, True) threshold is replaced by the
    ''' flag value GetSpecialOutputFlags(3, False). Otherwise a negative result becomes 0.
    ''' </summary>
    Public Function GetLossMultiplierFromDiameter(ByRef LocalDiamFt As Single) As Single
        If EXE_Mode Then On Error Resume Next
        Dim diamUser As Single = lossMultDiamUnitFactor * LocalDiamFt
        Dim multiplier As Single
        multiplier = mvarLossMultipliers.GetInterpolatedValue(diamUser, 1, True, False, 0)
        If multiplier < GetSpecialOutputFlags(0, True) Then
            GetLossMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        ElseIf multiplier < 0 Then
            GetLossMultiplierFromDiameter = 0
        Else
            GetLossMultiplierFromDiameter = multiplier
        End If
    End Function

    ''' <summary>
    ''' Must run whenever the set's XUnits change, because GetLossMultiplierFromDiameter relies on
    ''' this factor.
    ''' </summary>
    Public Sub SetLossMultDiamUnitFactor()
        With mvarLossMultipliers
            If UnitsExist(.XUnits) Then
                ' Unrecognized units fall back to 1 below, which treats the X axis as feet.
                lossMultDiamUnitFactor = Convert_From_Feet(.XUnits)
            Else
                lossMultDiamUnitFactor = 1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Works from the absolute parent index and does nothing when there is no parent or the base
    ''' area is not positive. It finds the equivalent round diameter, looks up its multiplier and
    ''' asks the parent junction to refresh its solver CdA.
    ''' </summary>
    Public Sub UpdateLossFactor(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)
        Dim diamFt, areaRatio As Single
        Dim jctIndex As Integer = Abs(ParentJctIndex)
        If jctIndex = 0 Then

        ElseIf mvarBaseAreaSqFt > 0 Then
            With JctObj(jctIndex)
                areaRatio = .BaseAreaRatio()
                ' d = sqrt(4A / ratio / pi). For example, A = 0.785 ft² with a ratio of 1 gives d
                ' of about 1.0 ft.
                diamFt = Sqrt(4 * mvarBaseAreaSqFt / areaRatio / 3.1415927)
            End With
            mvarLossMultiplierValue = GetLossMultiplierFromDiameter(diamFt)
            ' A multiplier of zero or below, including the 0 that GetLossMultiplierFromDiameter
            ' returns for negative results, is replaced by 1, which leaves the loss unscaled.
            If mvarLossMultiplierValue <= 0 Then
                mvarLossMultiplierValue = 1
            End If
            ' Runs after the multiplier is stored, so the parent's CdA refresh sees the new value.
            JctObj(jctIndex).CdASolverSet(0)
        End If
    End Sub

#End Region



End Class
