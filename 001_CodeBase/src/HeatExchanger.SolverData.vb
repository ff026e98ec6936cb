Option Strict Off
Option Explicit On

Partial Friend Class HeatExchanger
    'Data specific to Heat Exchanger
    '
    'Calculated Data for Heat Exchanger - used by more than one solver
    '
    'Solver Variables - General
    'Thermodynamic Solver Variables
    '
    '
    'Data to track changes for regeneration
    '
    'Storage for undo to handle hidden controls
    'Storage for undo to handle tabctl issues
    '
    'Following are used for transient analysis
    '
    'Solver Variables - Thermodynamic Solver
    '

    Public Property LossValueUser As Single
    ''' <summary>
    ''' Zero means the transient is active and checked. One or more turns off transient detection.
    ''' </summary>
    Public Property TransientSpecialCondition As Integer

    ''' <summary>
    ''' Only LossType 1 takes the new value. For other loss types the previous solver loss value is
    ''' kept. The Double is stored as Single.
    ''' </summary>
    Public Sub SetSolverLossValue(ByRef NewValue As Double)
        Select Case LossType
            Case 1
                mvarSolverLossValue = NewValue
        End Select
    End Sub

    ''' <summary>
    ''' Maps GSC parameter numbers 0 to 8 onto solver fields. Any other number, or another value
    ''' type, changes nothing. An omitted GSCParameter is 0, so the loss value is written.
    ''' </summary>
    Public Sub TransferXTSAndGSCValuesToSolver _
            (ByRef solverValueType As GlobalDeclarations.solverValueTypeEnum,
            Optional ByRef GSCParameter As Integer = Nothing, Optional ByRef ValueToSet As Single = Nothing)

        If solverValueType = GlobalDeclarations.solverValueTypeEnum.solverValueTypeAll Or solverValueType = GlobalDeclarations.solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case 0
                    mvarSolverLossValue = ValueToSet
                Case 1
                    HeatRateSolver = ValueToSet            'Heat rate (Btu/sec)
                Case 2
                    DischargeTemperatureSolver = ValueToSet   'Discharge temperature
                Case 3
                    TemperatureRiseSolver = ValueToSet     'Temperature rise (deg F)
                Case 4
                    EnthalpyRiseSolver = ValueToSet        'Enthalpy rise (btu/lbm)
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
    End Sub

    ''' <summary>
    ''' Returns 0 with empty ReturnUnits for any type or parameter not matched below. SolverValue
    ''' receives the raw solver-unit value alongside the converted result.
    ''' </summary>
    Public Function GetSolverValueInUserUnits _
            (ByRef solverValueType As GlobalDeclarations.solverValueTypeEnum,
            Optional ByRef GSCParameter As Integer = Nothing, Optional ByRef ReturnUnits As String = "",
            Optional ByRef SolverValue As Single = Nothing) As Single

        '
        ReturnUnits = ""
        '
        Select Case solverValueType
            Case GlobalDeclarations.solverValueTypeEnum.solverValueTypeGSC
                '
                Select Case GSCParameter
                    Case 0
                        SolverValue = mvarSolverLossValue
                        ' The loss value has no units and is returned unconverted.
                        GetSolverValueInUserUnits = mvarSolverLossValue
                        ReturnUnits = "None"
                    Case 1 'Heat rate
                        SolverValue = HeatRateSolver
                        GetSolverValueInUserUnits = HeatRateSolver * Convert_From_Btu_p_s(HeatRateUnits)
                        ReturnUnits = HeatRateUnits
                    Case 2 'Discharge temperature
                        SolverValue = DischargeTemperatureSolver
                        ' Parameters 2 to 4 use HeatRateUnits because HeatRate holds the discharge
                        ' temperature, temperature rise or enthalpy rise for those HexTypes.
                        GetSolverValueInUserUnits = ConvertTemperature(DischargeTemperatureSolver, "", HeatRateUnits)
                        ReturnUnits = HeatRateUnits
                    Case 3 'TemperatureRise
                        SolverValue = TemperatureRiseSolver
                        ' A temperature rise is a difference, so it is scaled by a factor with no
                        ' offset, unlike the absolute temperature in case 2.
                        GetSolverValueInUserUnits = TemperatureRiseSolver * Convert_From_DeltaRankine(HeatRateUnits)
                        ReturnUnits = HeatRateUnits
                    Case 4 'Enthalpy rise
                        SolverValue = EnthalpyRiseSolver
                        GetSolverValueInUserUnits = EnthalpyRiseSolver * Convert_From_Btu_p_lbm(HeatRateUnits)
                        ReturnUnits = HeatRateUnits
                    Case 5 'Second area
                        SolverValue = SecondAreaSolver
                        GetSolverValueInUserUnits = SecondAreaSolver * Convert_From_Feet_Squared(SecondAreaUnits)
                        ReturnUnits = SecondAreaUnits
                    Case 6 'Second convection coeff
                        SolverValue = SecondConvCoefficientSolver
                        GetSolverValueInUserUnits = SecondConvCoefficientSolver * Convert_From_Btu_p_hr_ft2_R(SecondConvCoefficientUnits)
                        ReturnUnits = SecondConvCoefficientUnits
                    Case 7 'Second flow rate
                        SolverValue = SecondFlowRateSolver
                        GetSolverValueInUserUnits = SecondFlowRateSolver * Convert_from_lbm_s(SecondFlowRateUnits, -1, -1.0F, -1.0F)
                        ReturnUnits = SecondFlowRateUnits
                    Case 8 'Second inlet temperature
                        SolverValue = SecondInletTempSolver
                        GetSolverValueInUserUnits = ConvertTemperature(SecondInletTempSolver, "", SecondInletTempUnits)
                        ReturnUnits = SecondInletTempUnits
                End Select
                '
        End Select
        '
    End Function

    ''' <summary>
    ''' All solver inputs are zeroed first, so a HexType not listed below, or a linked exchanger's
    ''' secondary flow data, reaches the solver as zero.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As GlobalDeclarations.analysisTypeEnum)
        'Handles both initial and when called for transient analysis

        'initialize solver variables
        'HeatRate used for all values of HexType, values for all other HexTypes are for display only
        HeatRateSolver = 0.0
        SecondAreaSolver = 0.0
        SecondConvCoefficientSolver = 0.0
        SecondFlowRateSolver = 0.0
        SecondInletTempSolver = 0.0
        '
        DischargeTemperatureSolver = 0.0
        TemperatureRiseSolver = 0.0
        EnthalpyRiseSolver = 0.0
        SecondSpecificHeatSolver = 0.0
        '
        'Set up refdensity values for ducts connected to heat exchanger, refdensity must initialize as negative, and set equal
        '   to the last calculated value otherwise.  See CalcRefDensity in Junction Heat Exchanger.
        If ParentJctIndex > 0 Then
            With JctObj(ParentJctIndex)
                Select Case Me.RefDensityType
                    Case refdensityEnum.NoCorrection
                        .CurveRefDensitySolver = -1.0
                    Case refdensityEnum.WaterAtSTP
                        ' Water reference density in lbm/ft3.
                        .CurveRefDensitySolver = 62.375
                    Case refdensityEnum.UserSpecified
                        If UnitsExist(Me.RefDensityUserUnits) Then
                            .CurveRefDensitySolver = Me.RefDensityUserValue * Convert_To_lbm_ft3(Me.RefDensityUserUnits)
                        Else
                            .CurveRefDensitySolver = -1.0
                        End If
                End Select
            End With
        End If
        '
        Select Case Me.HexType
            Case 0
                'HX3 - input is heat rate
                'Steady heat rate is an input.
                'HeatRateUnits string contains current units of heat rate.
                'Converted heat rate is assigned to the solver value and to the steady-state value.
                '
                HeatRateSolver = HeatRate * Convert_To_Btu_p_s(HeatRateUnits)
                HexHeatRate = HeatRateSolver
                HeatRateSteady = HeatRateSolver
                '
            Case 1, 2, 3, 4, 5, 6 'energy transfer
                'HX4
                'SecondInletTemp used if Hexdb(HexDBIndex).StoredEfficiency is zero
                'SecondInletTempSteady used otherwise
                SecondAreaSolver = SecondArea * Convert_To_Feet_Squared(SecondAreaUnits)
                SecondConvCoefficientSolver = SecondConvCoefficient * Convert_To_Btu_p_hr_ft2_R(SecondConvCoefficientUnits)
                ' A linked exchanger (tag above zero) skips the secondary flow, inlet temperature
                ' and specific heat inputs. Those solver values stay at the zeros set above, and
                ' HexCSecond and HexInletTemp keep whatever they held before this call.
                If Me.LinkThermalToHexNumber <= 0 Then
                    'Converted flow rate is assigned to the solver value and to the steady-state value.
                    SecondFlowRateSolver = SecondFlowRate * Convert_To_lbm_s(SecondFlowRateUnits, -1)
                    SecondFlowRateSteady = SecondFlowRateSolver
                    'Converted inlet temperature is assigned to the solver value and to the steady-state value.
                    SecondInletTempSolver = ConvertTemperature(SecondInletTemp, SecondInletTempUnits, "Deg. R")
                    SecondInletTempSteady = SecondInletTempSolver
                    SecondSpecificHeatSolver = SecondSpecificHeat * Convert_To_Btu_p_lbm_R(SecondSpecificHeatUnits)  'convert btu/lbm-F to btu/lbm-R
                    ' HexCSecond units are Btu/sec-R. For example, 2 lbm/sec × 0.5 Btu/lbm-R gives
                    ' 1 Btu/sec-R.
                    HexCSecond = SecondFlowRateSolver * SecondSpecificHeatSolver 'calculate btu/sec/degF
                    HexInletTemp = SecondInletTempSolver
                End If
                HexU = SecondConvCoefficientSolver
                HexArea = SecondAreaSolver
                '
            Case 7, 8
                'HX5 - input is discharge temperature
                DischargeTemperatureSolver = ConvertTemperature(HeatRate, HeatRateUnits, "Deg. R")
                DischargeTemperatureR = DischargeTemperatureSolver
                DischargeTemperatureSteady = DischargeTemperatureSolver
                '
            Case 10
                'HX7 - input is temperature rise
                'TemperatureRise is an input.
                'HeatRateUnits string contains current units of temperature rise.
                'Converted Temperature rise is assigned to the solver value and to the steady-state value.
                TemperatureRiseSolver = HeatRate * GetConversionFactor(26, HeatRateUnits, "Deg. R")
                TemperatureRiseR = TemperatureRiseSolver
                TemperatureRiseSteady = TemperatureRiseSolver
                '
            Case 11
                'HX6 - input is enthalpy rise
                'EnthalpyRise is an input.
                'HeatRateUnits string contains current units of enthalpy rate.
                'Converted heat rate is assigned to the solver value and to the steady-state value.
                EnthalpyRiseSolver = HeatRate * Convert_To_Btu_p_lbm(HeatRateUnits)
                EnthalpyRise = EnthalpyRiseSolver
                EnthalpyRiseSteady = EnthalpyRiseSolver
                '
        End Select
        '
        PrimaryLink = False
        If Me.LinkThermalToHexNumber > 0 Then
            'connect heat exchanger to its thermal control and establish primary link status
            Me.ConnectThermalLink()
            ' Of a linked pair, only the member whose parent junction has the lower index becomes
            ' primary. PrimaryLink is cleared first so a stale True cannot survive a relink.
            If Me.ParentJctIndex < Me.LinkThermalToHexIndex Then PrimaryLink = True
        End If
        'the following sets the solver loss value
        SetSolverLossValue(Me.LossValueUser)
        '
        'See if any transient data exists
        If Me.TransientSpecialCondition >= 1 Then
            Me.TransientExists = False
        Else
            Dim pDataSet As RawDataSet
            pDataSet = mvarTransientData(0)
            Me.TransientExists = pDataSet.YDataVaries(1) OrElse mvarTransientData(0).YDataVaries(2)
        End If
        '
    End Sub

    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
    End Sub

    ''' <summary>
    ''' Returns True when there is nothing to check or no problem is found. The two early returns
    ''' before ErrorMessage is cleared leave the caller's ErrorMessage unchanged.
    ''' </summary>
    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String, Optional ByVal ReturnIssuesOnly As Boolean = False) As Boolean

        If Not ShowTransientFeatures() Then Return True

        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Return True

        ErrorMessage = ""
        Dim Messages As New List(Of String)
        ' This reads TransientData(0) before the special-condition test, so that data set must
        ' exist even when the check is skipped.
        Dim hasTransient As Boolean = Me.TransientData(0).NumDataPoints > 0

        Dim steadyVal As Single
        Dim steadyUnits As String
        Dim transientVariable As String
        Dim steadyVal2 As Single
        Dim steadyUnits2 As String
        Dim transientVariable2 As String

        ' A non-zero special condition or an empty first data set counts as consistent.
        If Me.TransientSpecialCondition <> 0 OrElse Not hasTransient Then Return True

        ' When values are relative to steady state (PctDependentValues = 1), Y values are
        ' percentages of the steady value. Initial values must then be 100 and units are not
        ' compared.
        Dim Ptc As Boolean = Me.PctDependentValues = 1
        Dim hx2 As Boolean = False
        'steady values
        Select Case Me.HexType
            ' The steady comparison value comes from HeatRate for every type in this list. A
            ' HexType outside both lists leaves the steady value at 0 and its units unset.
            Case 0, 7, 8, 10, 11
                steadyVal = Me.HeatRate
                steadyUnits = Me.HeatRateUnits
                transientVariable = "thermal control value"
            Case 1, 2, 3, 4, 5, 6
                steadyVal = Me.SecondFlowRate
                steadyUnits = Me.SecondFlowRateUnits
                transientVariable = "secondary flow"
                steadyVal2 = Me.SecondInletTemp
                steadyUnits2 = Me.SecondInletTempUnits
                transientVariable2 = "secondary temperature"
                hx2 = True
        End Select
        'transient values
        Dim transUnits As String = Me.TransientData(0).YUnits(1)
        Dim transUnits2 As String = Me.TransientData(0).YUnits(2)
        Dim isPiecewise As Boolean
        isPiecewise = (Me.AbsoluteTime = TimeBasis.AtTimeofVariation) Or (Me.AbsoluteTime = TimeBasis.AtTimeofVariationrestart)

        'warn user if there is an outstanding initial condition
        Dim extrapMessage As String
        Dim SimStartTime As Single

        Dim TimeUnits As String = ParameterData.PreferredUnits(24)
        ' The start time is converted from seconds to the preferred time units so it compares with
        ' the X values. Bases other than start of simulation measure from zero.
        If Me.AbsoluteTime = TimeBasis.AtStartofSimulation Then
            SimStartTime = TransientControl.StartTimeSeconds * Convert_From_seconds(TimeUnits)
        Else
            SimStartTime = 0
        End If
        Dim transX As Single = TransientData(0).Xvalue(1)
        If NearRealNumbers(transX, SimStartTime, 0.999) Then
            extrapMessage = ""  'initial value coincides with Simulation start time
        Else
            extrapMessage =
                " Note: Initial value was determined by extrapolation to " & SimStartTime.ToString & " " & TimeUnits
            If Me.AbsoluteTime = TimeBasis.AtStartofSimulation Then
                extrapMessage = extrapMessage & " (Simulation Start Time)."
            Else
                extrapMessage = extrapMessage & "."
            End If
        End If

        'these are transient values
        Dim transFirst As Single = Me.TransientData(0).YValue(1, 1)  'first displayed value in Y input
        ' The initial value is interpolated or extrapolated at the start time, not taken from the
        ' first point. transFirst is kept separately for the repeat check.
        Dim transInitialBase As Single = Me.TransientData(0).GetInterpolatedValue(SimStartTime, 1, True, False, 0)  'this is the value at the beginning of the transient
        Dim transLast As Single = Me.TransientData(0).YValue(Me.TransientData(0).NumDataPoints, 1)  'last displayed value in Y data set

        Dim transFirstSV2 As Single = Me.TransientData(0).YValue(1, 2)  'first displayed value in Y input
        Dim transInitialSV2 As Single = Me.TransientData(0).GetInterpolatedValue(SimStartTime, 2, True, False, 0)  'this is the value at the beginning of the transient
        Dim transLastSV2 As Single = Me.TransientData(0).YValue(Me.TransientData(0).NumDataPoints, 2)  'last displayed value in Y data set

        ' The second data set is read here even when it is not piecewise, so TransientData(1) must
        ' always exist.
        Dim transFirstRtpt1 As Single = Me.TransientData(1).YValue(1, 1)  'first displayed value in 1st repeat transient Y input
        Dim transInitialRtpt1 As Single = Me.TransientData(1).GetInterpolatedValue(SimStartTime, 1, True, False, 0)  'this is the value at the beginning of the transient
        Dim transLastRtpt1 As Single = Me.TransientData(1).YValue(Me.TransientData(1).NumDataPoints, 1)  'last displayed value in 1st repeat Y data set

        Dim transFirstRtpt1SV2 As Single = Me.TransientData(1).YValue(1, 2)  'first displayed value in 1st repeat transient Y input
        Dim transInitialRtpt1SV2 As Single = Me.TransientData(1).GetInterpolatedValue(SimStartTime, 2, True, False, 0)  'this is the value at the beginning of the transient
        Dim transLastRtpt1SV2 As Single = Me.TransientData(1).YValue(Me.TransientData(1).NumDataPoints, 2)  'last displayed value in 1st repeat Y data set
        '
        'compare steady to transient values
        '
        'transient must start at end of previous transient only when special condition is Flow Off (* sc off)
        If ParentObj.SpecialCondition = 1 Then
            If Ptc Then
                Messages.Add("The transient is specified as Relative to Steady-State, and the special condition is set to Flow Off. This combination is not meaningful and is not allowed.")
            Else
                If Not transInitialBase = 0 Then _
                        Messages.Add("The special condition is set to Flow Off, but the initial transient " & transientVariable & " (" & CommonStrings.FormatStandard(transInitialBase, True) & " " & transUnits & ") is not zero." & extrapMessage)
                If hx2 Then
                    If Not NearRealNumbers(transInitialSV2, steadyVal2, 0.999) Then _
                                Messages.Add("The initial transient " & transientVariable2 & " (" & CommonStrings.FormatStandard(transInitialSV2, True) & " " & transUnits2 & ") must equal the steady " & transientVariable2 & " (" & CommonStrings.FormatStandard(steadyVal2, True) & " " & steadyUnits2 & ")." & extrapMessage)
                End If
            End If
        Else
            If Ptc Then
                ' Exact comparison: an interpolated 99.99 % is reported as a mismatch.
                If transInitialBase <> 100 Then _
                            Messages.Add("The transient is specified as Relative to Steady-State, so the initial transient " & transientVariable & " (" & CommonStrings.FormatStandard(transInitialBase, True) & "%) must equal 100%." & extrapMessage)
                If hx2 Then
                    If Not transInitialSV2 = 100 Then _
                                Messages.Add("The transient is specified as Relative to Steady-State, so the initial transient " & transientVariable2 & " (" & CommonStrings.FormatStandard(transInitialSV2, True) & "%) must equal 100%." & extrapMessage)
                End If
            Else
                If Not NearRealNumbers(transInitialBase, steadyVal, 0.999) Then _
                            Messages.Add("The initial transient " & transientVariable & " (" & CommonStrings.FormatStandard(transInitialBase, True) & " " & transUnits & ") must equal the steady " & transientVariable & " (" & CommonStrings.FormatStandard(steadyVal, True) & " " & steadyUnits & ")." & extrapMessage)
                If hx2 Then
                    If Not NearRealNumbers(transInitialSV2, steadyVal2, 0.999) Then _
                                Messages.Add("The initial transient " & transientVariable2 & " (" & CommonStrings.FormatStandard(transInitialSV2, True) & " " & transUnits2 & ") must equal the steady " & transientVariable2 & " (" & CommonStrings.FormatStandard(steadyVal2, True) & " " & steadyUnits2 & ")." & extrapMessage)
                End If
            End If
        End If
        '
        'steady and initial transient units must be same

        If Not Ptc Then
            If Not steadyUnits = transUnits Then Messages.Add("The transient " & transientVariable & " units (" & transUnits & ") are not the same as the steady " & transientVariable & " units (" & steadyUnits & ").")
            If hx2 Then
                If Not steadyUnits2 = transUnits2 Then Messages.Add("The transient " & transientVariable2 & " units (" & transUnits2 & ") are not the same as the steady " & transientVariable2 & " units (" & steadyUnits2 & ").")
            End If
        End If
        '
        If Me.RepeatTransient(0) Then
            If Not NearRealNumbers(transFirst, transLast, 0.999) Then _
                    Messages.Add("The first transient is set to repeat. The first " & transientVariable & " value (" & CommonStrings.FormatStandard(transFirst, True) & " " & transUnits & ") must equal the final " & transientVariable & " value (" & CommonStrings.FormatStandard(transLast, True) & " " & transUnits & ").")
            If hx2 Then
                If Not NearRealNumbers(transFirstSV2, transLastSV2, 0.999) Then _
                            Messages.Add("The first transient is set to repeat. The first " & transientVariable2 & " value (" & CommonStrings.FormatStandard(transFirstSV2, True) & " " & transUnits2 & ") must equal the final " & transientVariable2 & " value (" & CommonStrings.FormatStandard(transLastSV2, True) & " " & transUnits2 & ").")
            End If
        End If
        ' The second data set is checked for repeat only for time-of-variation bases.
        If isPiecewise Then
            'Piecewise Transients must end with same value as the beginning of the variation, set by RepeatTransient in the XY Dataset
            If Me.RepeatTransient(1) Then
                If Not NearRealNumbers(transFirstRtpt1, transLastRtpt1, 0.999) Then _
                            Messages.Add("The second transient is set to repeat. The first " & transientVariable & " value (" & CommonStrings.FormatStandard(transFirstRtpt1, True) & " " & transUnits & ") must equal the final " & transientVariable & " value (" & CommonStrings.FormatStandard(transLastRtpt1, True) & " " & transUnits & ").")
                If hx2 Then
                    If Not NearRealNumbers(transFirstRtpt1SV2, transLastRtpt1SV2, 0.999) Then _
                                Messages.Add("The second transient is set to repeat. The first " & transientVariable2 & " value (" & CommonStrings.FormatStandard(transFirstRtpt1SV2, True) & " " & transUnits2 & ") must equal the final " & transientVariable2 & " value (" & CommonStrings.FormatStandard(transLastRtpt1SV2, True) & " " & transUnits2 & ").")
                End If
            End If
        End If
        '
        If Messages.Count = 0 Then Return True
        ' With ReturnIssuesOnly, the heading and closing question are left out so only the
        ' bulleted list is returned. Chr(149) is the bullet character in the Windows-1252 code
        ' page.
        If Not ReturnIssuesOnly Then
            ErrorMessage = "Transient input has one or more inconsistencies:" & vbNewLine
        End If
        ErrorMessage = ErrorMessage & vbNewLine
        For Each Message As String In Messages
            ErrorMessage = ErrorMessage & Chr(149) & " " & Message & vbNewLine & vbNewLine
        Next Message
        If Not ReturnIssuesOnly Then
            ErrorMessage = ErrorMessage & vbNewLine & "The transient cannot run until these problems are addressed." & vbNewLine & "Would you like to return to the property window?"
        End If
        Return False

    End Function

    ''' <summary>
    ''' With ResetFlag False, the current user value is saved and then replaced by the solver value
    ''' in user units. With ResetFlag True, the saved value is restored. Each non-reset call
    ''' overwrites the saved copy, so a reset only undoes the most recent transfer. Parameters 2 to
    ''' 4 have no storage and are not copied back.
    ''' </summary>
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As GlobalDeclarations.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = Nothing, Optional ByRef ResetFlag As Boolean = Nothing)
        'During simulation, the Solver values of most data are transfered directly to Transients array data.  The following
        '   'Transfers' select data (set by the user on the component's property dialog, listed below), but do not set Transients
        '   array data, to the user's chosen dimensions and value for the given parameter. This is similar to the Set* subs, above,
        '   except that the passed value here is 'protected' in storage variables.
        'Note: During a transient simulation these variables are NOT updated.  Therefore, if transients are run on the plant, and then
        '   a transient is reset to a steady-state analysis, these variables will have the correct data. Changing the analysis type
        '   or changing parameters of a transient will reset the variables, below, and data will be lost.
        '
        If solverValueType = GlobalDeclarations.solverValueTypeEnum.solverValueTypeAll Or solverValueType = GlobalDeclarations.solverValueTypeEnum.solverValueTypeGSC Then
            'XTS data only
            Select Case GSCParameter
                Case 0
                    'Set user data to the solver data
                    If ResetFlag = False Then
                        'Loss value user
                        mvarStoredLossValueUser = LossValueUser
                        LossValueUser = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'Reset user data to the original data
                        LossValueUser = mvarStoredLossValueUser
                    End If
                Case 1
                    'Set user data to the solver data
                    If ResetFlag = False Then
                        'Heat rate
                        mvarStoredHeatRate = HeatRate
                        HeatRate = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'Reset user data to the original data
                        HeatRate = mvarStoredHeatRate
                    End If
                Case 5
                    'Set user data to the solver data
                    If ResetFlag = False Then
                        'Second area
                        mvarStoredSecondArea = SecondArea
                        SecondArea = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'Reset user data to the original data
                        SecondArea = mvarStoredSecondArea
                    End If
                Case 6
                    'Set user data to the solver data
                    If ResetFlag = False Then
                        'Second convection coefficient
                        mvarStoredSecondConvCoefficient = SecondConvCoefficient
                        SecondConvCoefficient = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'Reset user data to the original data
                        SecondConvCoefficient = mvarStoredSecondConvCoefficient
                    End If
                Case 7
                    'Set user data to the solver data
                    If ResetFlag = False Then
                        'Second flow rate
                        mvarStoredSecondFlowRate = SecondFlowRate
                        SecondFlowRate = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'Reset user data to the original data
                        SecondFlowRate = mvarStoredSecondFlowRate
                    End If
                Case 8
                    'Set user data to the solver data
                    If ResetFlag = False Then
                        'Second inlet temperature
                        mvarStoredSecondInletTemp = SecondInletTemp
                        SecondInletTemp = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'Reset user data to the original data
                        SecondInletTemp = mvarStoredSecondInletTemp
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Acts only when the tag resolves to a positive index of a heat exchanger junction and this
    ''' exchanger has a parent junction.
    ''' </summary>
    Public Sub ConnectThermalLink()
        'When a thermal link gets input from Hx1, carry it over to Hx4's data
        'Use Hx1's data because it has everything that Hx4 requires to get its input
        If Me.LinkThermalToHexNumber > 0 Then
            ' The index is stored even when the checks below fail, so the PrimaryLink test after
            ' this call compares against whatever the lookup returned.
            LinkThermalToHexIndex = JctIndexFromTag(Me.LinkThermalToHexNumber)
            If (LinkThermalToHexIndex > 0) AndAlso (JctObj(LinkThermalToHexIndex).JctType = CodeBase.GlobalDeclarations.JunctionType.kHeatExchanger) AndAlso (ParentJctIndex > 0) Then
                With JctObj(LinkThermalToHexIndex).JHeatExch
                    .HexType = HexType
                    ' Points the partner back at this exchanger's parent junction number, making
                    ' the link two-way.
                    .LinkThermalToHexNumber = JctObj(Me.ParentJctIndex).Number
                    .SecondArea = SecondArea
                    .SecondAreaUnits = SecondAreaUnits
                    .SecondConvCoefficient = SecondConvCoefficient
                    .SecondConvCoefficientUnits = SecondConvCoefficientUnits
                    .DesignFactorHeatTransfer = DesignFactorHeatTransfer
                End With
            End If
        End If
    End Sub

End Class
