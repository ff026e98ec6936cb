' Supplies the relief valve's list of modifiable parameters and prepares its solver inputs.
' SetMDDefaults places this valve's nine parameter IDs between the caller's leading and trailing
' common IDs in mvarMDParameters. ClearAllJctTypeMDParams empties that list, and ConvertI4MDParam
' remaps stored IDs 109 to 113 onto the current enum numbering. SetupInitialSolverData must run
' before solving: it writes the reference density into the parent junction, clears the opened
' flags, converts the pressures into solver fields and ends with SetSolverLossValue.
' GetMaxReliefValveRate looks up a junction's valve rate table by percent opening.
Partial Class CJctReliefValve

    'local variable(s) to hold property value(s)

    Private Enum jctreliefvalvelistItems As Integer
        ' Modifiable properties
        jctreliefvalvelistSpecialCondition = 101
        jctreliefvalvelistLossType = 102
        jctreliefvalvelistLossValue = 103
        jctreliefvalvelistCurveParams = 104
        jctreliefvalvelistLossConstants = 105
        jctreliefvalvelistValveType = 106
        jctreliefvalvelistCrackPressure = 107
        jctreliefvalvelistBackPressure = 108
        jctreliefvalvelistCdA = 109
        jctreliefvalvelistBaseArea = 110
        ''' <summary>
        ''' SetMDDefaults never places IDs from 110 upward. Of these, only 110 and 118 to 121 are
        ''' produced anywhere shown, through ConvertI4MDParam.
        ''' </summary>
        jctreliefvalvelistOptFlag = 111      ' Optimization
        jctreliefvalvelistLossMultipliers = 112  ' Optimization
        jctreliefvalvelistOptConstraint = 113  ' Optimization
        ' Non-modifiable properties
        jctreliefvalvelistCostDBDesc = 114   ' Optimization
        jctreliefvalvelistFD = 115       ' Turbulent Darcy Friction Factor
        jctreliefvalvelistFL = 116       ' Laminar Darcy Friction Factor
        jctreliefvalvelistID = 117       ' ID
        jctreliefvalvelistPctValues = 118    ' Percent Disk Opening
        'Transient
        jctreliefvalvelistTransientSpecialCondition = 119
        jctreliefvalvelistOpenTransientData = 120
        jctreliefvalvelistCloseTransientData = 121
        jctreliefvalvelistRefDensity = 122
        jctreliefvalvelistOpeningType = 123
        jctreliefvalvelistClosingType = 124
        jctreliefvalvelistBalanced = 125
        jctreliefvalvelistVariableDataType = 126
        'Relief Valves
        jctreliefvalvelistOverPressure = 127
        jctreliefvalvelistBlowdownPressure = 128
        jctreliefvalvelistPreSelectedProfile = 129
        jctreliefvalvelistUseRemoteSensing = 130
        jctreliefvalvelistApplyRateLimits = 131
    End Enum

    ''' <summary>
    ''' Builds a 1-based list of NumBefore + 9 + NumAfter parameter IDs, and slot 0 of the resized
    ''' array stays unused. CommonArray must hold NumBefore + NumAfter entries from index 1.
    ''' Example: NumBefore = 3 and NumAfter = 2 give 14 slots. CommonArray(1..3) fill slots 1 to 3,
    ''' IDs 101, 106, 107, 108, 109, 102, 103, 104, 105 fill slots 4 to 12, and CommonArray(4..5)
    ''' fill slots 13 and 14.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)

        ' In EXE_Mode any runtime error, such as a CommonArray shorter than the counts, is skipped
        ' and execution goes on with the next statement. Otherwise the error reaches the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ix As Integer
        ' Must equal the number of valve IDs written below. If the two differ, the trailing common
        ' entries overlap the valve IDs or leave gaps.
        Dim NumCommonParameters As Integer = 9

        Me.mvarNumMDParameters = NumBefore + NumCommonParameters + NumAfter

        ReDim mvarMDParameters(mvarNumMDParameters)

        For ix = 1 To NumBefore
            'Copy first part of the Common Parameters
            mvarMDParameters(ix) = CommonArray(ix)
        Next ix

        ' 101      Special Condition Flag (the order of these parameters is not important)
        ' 106      Relief Valve Type
        ' 107      Crack Pressure
        ' 108      Back Pressure
        ' 109      Relief Valve CdA
        ' 102      Loss Type Flag
        ' 103      Loss Value
        ' 104      Loss Types 5 and 6 needs to fill curve parameters Values
        ' 105      Loss Types 3 and 4 need loss constants

        mvarMDParameters(NumBefore + 1) = jctreliefvalvelistItems.jctreliefvalvelistSpecialCondition
        mvarMDParameters(NumBefore + 2) = jctreliefvalvelistItems.jctreliefvalvelistValveType
        mvarMDParameters(NumBefore + 3) = jctreliefvalvelistItems.jctreliefvalvelistCrackPressure
        mvarMDParameters(NumBefore + 4) = jctreliefvalvelistItems.jctreliefvalvelistBackPressure
        mvarMDParameters(NumBefore + 5) = jctreliefvalvelistItems.jctreliefvalvelistCdA
        mvarMDParameters(NumBefore + 6) = jctreliefvalvelistItems.jctreliefvalvelistLossType
        mvarMDParameters(NumBefore + 7) = jctreliefvalvelistItems.jctreliefvalvelistLossValue
        mvarMDParameters(NumBefore + 8) = jctreliefvalvelistItems.jctreliefvalvelistCurveParams
        mvarMDParameters(NumBefore + 9) = jctreliefvalvelistItems.jctreliefvalvelistLossConstants

        ' Trailing common IDs are read right after the leading ones in CommonArray, at NumBefore +
        ' ix, but are written after the nine valve IDs.
        For ix = 1 To NumAfter
            'Copy Last part of the Common Parameter list
            mvarMDParameters(NumBefore + NumCommonParameters + ix) = CommonArray(NumBefore + ix)
        Next ix

    End Sub
    ''' <summary>
    ''' SolverType is not read here. When ParentJctIndex is zero or less, the junction's
    ''' CurveRefDensitySolver is left untouched. Otherwise it gets -1 for no correction, and also
    ''' for user-specified units that UnitsExist rejects.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As GlobalMod.analysisTypeEnum)
        If ParentJctIndex > 0000 Then
            With JctObj(ParentJctIndex)
                Select Case Me.RefDensityType
                    Case GlobalMod.refdensityEnum.NoCorrection
                        .CurveRefDensitySolver = -1
                    Case GlobalMod.refdensityEnum.WaterAtSTP
                        'Default value for water correction factor = 62.375*0.33068=25.9 (P*R^2) (lb/(in.s)^2)
                        .CurveRefDensitySolver = 62.375!
                    Case GlobalMod.refdensityEnum.UserSpecified
                        'need to check both units and value are valid if reftype is set to user specified
                        If (CommonStrings.UnitsExist(Me.RefDensityUserUnits)) Then
                            ' The user value is scaled by the factor for its own units, so the
                            ' stored density is in lbm/ft3 whatever units were entered.
                            .CurveRefDensitySolver = Me.RefDensityUserValue * UNITS.Convert_To_lbm_ft3(Me.RefDensityUserUnits)
                        Else
                            .CurveRefDensitySolver = -1
                        End If
                End Select
            End With
        End If

        ' Both opened flags are cleared on every setup, so nothing from an earlier run carries
        ' into this one.
        Me.OpenedOnLowPressure = False
        Me.OpenedOnHighPressure = False

        ' Only CrackPressureType 1 converts pressures. Type 0, and any other value, leaves every
        ' pressure solver field as it was.
        Select Case Me.CrackPressureType

            Case 0

            Case 1
                ' Back pressure is converted only when its units are recognised. Otherwise
                ' BackPressureSolver keeps its prior value.
                If (CommonStrings.UnitsExist(Me.BackPressureUnits)) Then
                    Me.BackPressureSolver = ConvertPressure(Me.BackPressure, Me.BackPressureUnits, "", -1)
                End If

                ' With remote sensing, the high setpoint takes the place of the crack pressure.
                ' The low setpoint is used only with surge anticipation; without it
                ' CrackPressureLowSolver is zeroed. Without remote sensing, CrackPressureLowSolver
                ' is not written here.
                If Me.UseRemoteSensing Then
                    Me.CrackPressureSolver = ConvertPressure(Me.RemoteSetpointHigh, Me.RemoteSetpointHighUnits, "psid", -1)
                    If Me.UseSurgeAnticipation Then Me.CrackPressureLowSolver = ConvertPressure(Me.RemoteSetpointLow, Me.RemoteSetpointLowUnits, "psid", -1) Else Me.CrackPressureLowSolver = 0
                Else
                    Me.CrackPressureSolver = ConvertPressure(Me.CrackPressure, Me.CrackPressureUnits, "psid", -1)
                End If

                'Check to see that the overpressure is a valid number and if so convert the inputted units
                If (CommonStrings.UnitsExist(Me.OverPressureUnits)) Then
                    Me.OverpressureSolver = ConvertPressure(Me.OverPressure, Me.OverPressureUnits, "psid", -1)
                End If

                ' Blowdown follows the overpressure rule: if its units are not recognised, the
                ' earlier solver value stays in place.
                If (CommonStrings.UnitsExist(Me.BlowdownPressureUnits)) Then
                    Me.BlowdownPressureSolver = ConvertPressure(Me.BlowdownPressure, Me.BlowdownPressureUnits, "psid", -1)
                End If

        End Select

        Me.DPValve = 0
        ' Runs after the pressure block whatever CrackPressureType is, so the solver loss value is
        ' always set up from LossValueUser.
        SetSolverLossValue(Me.LossValueUser)

    End Sub
    Public Sub TransientUpdate()

    End Sub
    Public Sub ClearAllJctTypeMDParams()

        If EXE_Mode Then
            On Error Resume Next
        End If

        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)

    End Sub
    ''' <summary>
    ''' Remaps five IDs onto current enum members: 109 to 110 (BaseArea), 110 to 118 (PctValues),
    ''' 111 to 119, 112 to 120 and 113 to 121. Every other ID passes through unchanged. Applying it
    ''' twice gives a different result, so each ID must go through only once: 109 becomes 110 on the
    ''' first pass and 118 on a second.
    ''' </summary>
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer

        Select Case OldI4Param
            Case Is = 109   ' Friction Factor is new
                ConvertI4MDParam = 110
            Case Is = 110   ' seat position is new
                ConvertI4MDParam = 118
            Case Is = 111   ' start solenoid reaction
                ConvertI4MDParam = 119
            Case Is = 112   ' open transient
                ConvertI4MDParam = 120
            Case Is = 113   ' close transient
                ConvertI4MDParam = 121
            Case Else
                ConvertI4MDParam = OldI4Param
        End Select

    End Function
    ''' <summary>
    ''' OpeningOrClosing 0 reads MaxUserClosingRate and 1 reads MaxUserOpeningRate, from the first
    ''' row whose band contains PercentCv; FromRatePercent is the band's upper bound. Any other
    ''' OpeningOrClosing returns 0. The value found is returned as is for LossType 5 and through
    ''' Kv_To_Cv for LossType 8. Any other loss type gives 0, and so does a lookup where no row
    ''' matches.
    ''' </summary>
    Public Function GetMaxReliefValveRate(ByRef Jct As Integer, ByRef OpeningOrClosing As Integer, ByRef PercentCv As Single) As Single
        'This function returns the max allowed relief valve opening/closing based at the given percent Cv
        Dim RateFound As Single
        Dim RowIndex As Integer
        Dim FoundValueInRateTable As Single
        'Check stopping condition
        If PercentCv > 100.0 Then PercentCv = 100.0
        If PercentCv < 0.0 Then PercentCv = 0.0

        With JctObj(Jct).JReliefValve
            RateFound = 0
            Select Case OpeningOrClosing
                Case 0
                    For RowIndex = 1 To .NumberofRateDataPoints
                        ' Rows are tested in order and the first hit wins. On a shared edge, such
                        ' as 50 in bands 100 to 50 and 50 to 0, the earlier row's rate is used.
                        If PercentCv <= .FromRatePercent(RowIndex) And PercentCv >= .ToRatePercent(RowIndex) Then
                            FoundValueInRateTable = .MaxUserClosingRate(RowIndex)
                            Exit For
                        End If
                    Next RowIndex
                    Select Case .LossType
                        Case Is = 5
                            RateFound = FoundValueInRateTable
                        Case Is = 8
                            RateFound = Kv_To_Cv(FoundValueInRateTable)
                    End Select
                Case 1
                    For RowIndex = 1 To .NumberofRateDataPoints
                        If PercentCv <= .FromRatePercent(RowIndex) And PercentCv >= .ToRatePercent(RowIndex) Then
                            FoundValueInRateTable = .MaxUserOpeningRate(RowIndex)
                            Exit For
                        End If
                    Next RowIndex
                    Select Case .LossType
                        Case Is = 5
                            RateFound = FoundValueInRateTable
                        Case Is = 8
                            RateFound = Kv_To_Cv(FoundValueInRateTable)
                    End Select
            End Select
        End With

        Return RateFound

    End Function
    Private Sub Class_Terminate_Renamed()
        mvarMDStore = Nothing
    End Sub
End Class
