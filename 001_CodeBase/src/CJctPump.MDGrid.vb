' Appends one pump parameter's display text to a tab-delimited row, choosing the text from a
' parameter selector number and from the pump's own settings. The single method reads this pump's
' fields and its selected configuration in mvarPumpConfig, indexed by CurrentConfig. It also reads
' its transient and sizing state, and takes only the elevation units from the parent junction.
' Every appended cell starts with a tab, so the caller's string grows by one or more columns per
' call and can be built up across successive parameter numbers. Branches with nothing to show
' mostly append bare tabs so the column count matches the branch that does.
Option Strict Off
Option Explicit On

Partial Friend Class CJctPump

    ''' <summary>
    ''' ClipString is passed ByRef and only ever appended to, never reset, so the caller owns the
    ''' row and its leading content. ParamNum selects which parameter's cells are added. A ParamNum
    ''' matching no Case appends nothing at all.
    ''' </summary>
    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
        '---------------------------------------------------------------------------------------------
        ' procedure : FillJctTypeMDGrid
        '---------------------------------------------------------------------------------------------
        If EXE_Mode Then On Error Resume Next
        ' j walks the five fixed curve-fit cells and i walks the one-based constraint names.
        Dim j As Integer, i As Integer
        Select Case ParamNum
            Case 102 'pump type
                ' A PumpType value outside 0 to 5 matches no case and adds no cell for this
                ' parameter.
                Select Case PumpType
                    Case 0
                        ClipString = ClipString & vbTab & "Comp./Fan Curve"
                    Case 1
                        ClipString = ClipString & vbTab & "Vol. Flow"
                    Case 2
                        ClipString = ClipString & vbTab & "Mass Flow"
                    Case 4
                        ClipString = ClipString & vbTab & "Fixed Pressure Rise"
                    Case 3
                        ClipString = ClipString & vbTab & "Fixed Head Rise"
                    Case 5
                        ClipString = ClipString & vbTab & "Fixed Compresion Ratio"
                End Select
            Case pumpDESIGN_FLOW_RATE 'design head/pr
                ' The populated path gives value and units, plus a slurry flow cell in settling
                ' mode. That makes two or three cells, and every other branch pads to the same
                ' count.
                If UnitsExist(DesignFlowHeadUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(DesignFlowHead)
                    ClipString = ClipString & vbTab & Trim(DesignFlowHeadUnits)
                    If SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling Then
                        ClipString = ClipString & vbTab & SlurryFlowText(SlurryFlowType)
                    End If
                ElseIf PumpType = 5 Then
                    ClipString = ClipString & vbTab & ToSTR(DesignFlowHead)
                    ClipString = ClipString & vbTab
                    If SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling Then
                        ClipString = ClipString & vbTab
                    End If
                Else
                    ' No units and not type 5: two empty cells stand in for value and units.
                    ClipString = ClipString & vbTab & vbTab
                    If SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling Then
                        ClipString = ClipString & vbTab
                    End If
                End If
            Case eModeDia.cpCurConfig 'configuration name
                ' CurrentConfig of 0 means no configuration is selected. Only curve-type pumps
                ' (PumpType 0) can show a configuration name, and other types read "N/A".
                If PumpType = 0 And CurrentConfig > 0 Then
                    ClipString = ClipString & vbTab & mvarPumpConfig(CurrentConfig).ConfigName
                ElseIf PumpType = 0 Then
                    ClipString = ClipString & vbTab & "Undefined"
                Else
                    ClipString = ClipString & vbTab & "N/A"
                End If
            Case pumpCIV 'flows and pressures
                ' For curve pumps this adds up to four cells: a flow label, flow units, a pressure
                ' label and pressure units. A FlowType or PressureType other than 0 or 1 skips its
                ' pair of cells.
                If PumpType = 0 Then
                    If FlowType = 0 Then
                        ClipString = ClipString & vbTab & "Vol. Flow Rate"
                        ClipString = ClipString & vbTab & Trim(FlowUnits)
                    ElseIf FlowType = 1 Then
                        ClipString = ClipString & vbTab & "Mass Flow Rate"
                        ClipString = ClipString & vbTab & Trim(FlowUnits)
                    End If
                    If PressureType = 0 Then
                        ClipString = ClipString & vbTab & "Head Rise"
                        ClipString = ClipString & vbTab & Trim(PressureUnits)
                    ElseIf PressureType = 1 Then
                        ClipString = ClipString & vbTab & "Pressure Rise"
                        ClipString = ClipString & vbTab & Trim(PressureUnits)
                    End If
                Else
                    ' Four empty cells keep the layout aligned with the curve-pump branch.
                    ClipString = ClipString & vbTab & vbTab & vbTab & vbTab
                End If
            Case pumpC
                If PumpType = 0 And CurrentConfig > 0 Then
                    With mvarPumpConfig(CurrentConfig)
                        ' CurveFitType 1 writes numeric constants and type 2 writes a placeholder
                        ' in each of the five cells. Any other type appends no cells.
                        If .CurveFitType = 1 Then
                            For j = 0 To 4
                                ' Constants 0 through NumCurveFitConsts are printed and the rest
                                ' of the five cells read 0. For example, NumCurveFitConsts = 2
                                ' gives the three stored constants followed by "0" and "0".
                                If j <= .NumCurveFitConsts Then
                                    ClipString = ClipString & vbTab & ToSTR(.CurveFitConstant(j))
                                Else
                                    ClipString = ClipString & vbTab & ToSTR(0)
                                End If
                            Next j
                        ElseIf .CurveFitType = 2 Then
                            For j = 0 To 4
                                ClipString = ClipString & vbTab & "XY-Data"
                            Next j
                        End If
                    End With
                Else
                    ' Five empty cells match the five constant cells of a configured curve pump.
                    ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab
                End If
            Case 120
                If PumpType = 0 And CurrentConfig > 0 Then
                    With mvarPumpConfig(CurrentConfig)
                        ' Uses the same five-cell layout and zero padding as the head curve above,
                        ' applied to the NPSH curve fit of the current configuration.
                        If .NPSHCurveFitType = 1 Then
                            For j = 0 To 4
                                If j <= .NumNPSHCurveFitConsts Then
                                    ClipString = ClipString & vbTab & ToSTR(.NPSHCurveFitConstant(j))
                                Else
                                    ClipString = ClipString & vbTab & ToSTR(0)
                                End If
                            Next j
                        ElseIf .NPSHCurveFitType = 2 Then
                            For j = 0 To 4
                                ClipString = ClipString & vbTab & "XY-Data"
                            Next j
                        End If
                    End With
                Else
                    ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab
                End If
            Case pumpEFF_CURVE
                If PumpType = 0 And CurrentConfig > 0 Then
                    With mvarPumpConfig(CurrentConfig)
                        ' Uses the same five-cell layout again, for the efficiency curve of the
                        ' current configuration.
                        If .EffCurveFitType = 1 Then
                            For j = 0 To 4
                                If j <= .NumEffCurveFitConsts Then
                                    ClipString = ClipString & vbTab & ToSTR(.EffCurveFitConstant(j))
                                Else
                                    ClipString = ClipString & vbTab & ToSTR(0)
                                End If
                            Next j
                        ElseIf .EffCurveFitType = 2 Then
                            For j = 0 To 4
                                ClipString = ClipString & vbTab & "XY-Data"
                            Next j
                        End If
                    End With
                Else
                    ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab
                End If
            Case pumpREF_DENSITY
                ' Each reference-density choice fills two cells. The fixed choices give a label
                ' and an empty cell, and the user choice gives the value and its units.
                Select Case RefDensityType
                    Case GlobalMod.refdensityEnum.NoCorrection
                        ClipString = ClipString & vbTab & "No Correction" & vbTab
                    Case GlobalMod.refdensityEnum.WaterAtSTP
                        ClipString = ClipString & vbTab & "Water @STP" & vbTab
                    Case GlobalMod.refdensityEnum.UserSpecified
                        ClipString = ClipString & vbTab & RefDensityUserValue.ToString & vbTab & RefDensityUserUnits
                End Select
            Case 122
                If PumpType = 0 And CurrentConfig > 0 Then
                    ' The NPSH affinity exponent is stored per configuration, so it is shown only
                    ' when a curve pump has one selected.
                    ClipString = ClipString & vbTab & ToSTR(mvarPumpConfig(CurrentConfig).NPSHAffinityExponent)
                Else
                    ClipString = ClipString & vbTab & ""
                End If
            Case pumpADD_PRESS_TYPE
                ' A Stagnation value of 0 means stagnation pressure, and any nonzero value is
                ' reported as static.
                If Stagnation = 0 Then
                    ClipString = ClipString & vbTab & "Stagnation"
                Else
                    ClipString = ClipString & vbTab & "Static"
                End If
            Case pumpRUNOUT_FLOW_RATE
                If PumpType = 0 And CurrentConfig > 0 Then
                    ' Runout flow and its units come from the selected configuration, and two
                    ' empty cells are written when either the configuration or its units are
                    ' absent.
                    If UnitsExist(mvarPumpConfig(CurrentConfig).RunoutFlowUnits) Then
                        ClipString = ClipString & vbTab & ToSTR(mvarPumpConfig(CurrentConfig).RunoutFlow)
                        ClipString = ClipString & vbTab & mvarPumpConfig(CurrentConfig).RunoutFlowUnits
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case pumpSPEED
                ' Speed is held as a fraction and shown as a percentage, so 0.85 is written as
                ' "85". It appears only for curve pumps with ControlType 0, and controlled pumps
                ' get an empty cell.
                If PumpType = 0 And ControlType = 0 Then
                    ClipString = ClipString & vbTab & ToSTR(Speed * 100)
                Else
                    ClipString = ClipString & vbTab & ""
                End If
            Case pumpCONTROL_VALUE
                ' Needs a curve pump, existing control units and a nonzero ControlType. The row
                ' then gets value, units and a pressure-kind cell, plus a slurry flow cell in
                ' settling mode.
                If PumpType = 0 And UnitsExist(ControlUnits) And ControlType <> 0 Then
                    ClipString = ClipString & vbTab & ToSTR(ControlValue)
                    ClipString = ClipString & vbTab & ControlUnits
                    ' Pressure-controlled pumps name the side (discharge or suction) and the
                    ' pressure kind, with 0 in ControlPressureStagnation meaning stagnation. Other
                    ' control types leave this cell empty.
                    If IsControlDischargePressurePump = True Then
                        If ControlPressureStagnation = 0 Then
                            ClipString = ClipString & vbTab & "Discharge Stagnation"
                        Else
                            ClipString = ClipString & vbTab & "Discharge Static"
                        End If
                    ElseIf IsControlSuctionPressurePump = True Then
                        If ControlPressureStagnation = 0 Then
                            ClipString = ClipString & vbTab & "Suction Stagnation"
                        Else
                            ClipString = ClipString & vbTab & "Suction Static"
                        End If
                    Else
                        ClipString = ClipString & vbTab
                    End If
                    If SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling Then
                        ClipString = ClipString & vbTab & SlurryFlowText(SlurryFlowType)
                    End If
                Else
                    ' Three empty cells, plus one in settling mode, mirror the populated control
                    ' branch.
                    ClipString = ClipString & vbTab & vbTab & vbTab
                    If SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling Then
                        ClipString = ClipString & vbTab
                    End If
                End If
            Case pumpCONTROL_ACTIVE
                ' The exceedance setting is meaningful only for pressure-controlled pumps. A
                ' ControlIfExceeded outside 0 to 2 appends no cell even for those pumps.
                If IsControlDischargePressurePump = True Or IsControlSuctionPressurePump = True Then
                    Select Case ControlIfExceeded
                        Case 0
                            ClipString = ClipString & vbTab & "No"
                        Case 1
                            ClipString = ClipString & vbTab & "Above"
                        Case 2
                            ClipString = ClipString & vbTab & "Below"
                    End Select
                Else
                    ClipString = ClipString & vbTab
                End If
            Case pumpHEAT
                ' ThermalPercentage is written with its units here, and the compression-process
                ' parameter below reads the same field.
                ClipString = ClipString & vbTab & ToSTR(ThermalPercentage)
                ClipString = ClipString & vbTab & ThermalPercentageUnits
            Case pumpVisCorrection
                If ViscosityCorrection <> 0 Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            Case pumpCOMPRESSION_PROCESS
                ' A positive ThermalPercentage is shown as a number. Zero or negative is reported
                ' as "Adiabatic" with no units cell.
                If ThermalPercentage > 0 Then
                    ClipString = ClipString & vbTab & ToSTR(ThermalPercentage)
                Else
                    ClipString = ClipString & vbTab & "Adiabatic"
                End If
            Case pumpSHAFT_SIZE
                If UnitsExist(ShaftSizeUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(ShaftSize)
                    ClipString = ClipString & vbTab & Trim(ShaftSizeUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case pumpMAX_DIAMETER
                ' One units string serves both the maximum and minimum impeller diameters, giving
                ' three cells: max, min and units.
                If UnitsExist(MaxMinImpellerDiaUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(MaxImpellerDia)
                    ClipString = ClipString & vbTab & ToSTR(MinImpellerDia)
                    ClipString = ClipString & vbTab & Trim(MaxMinImpellerDiaUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab & vbTab
                End If
            Case pumpSeal
                ' CurrentSealDrag is an index into the SealDrag and SealDragUnits arrays, and 0
                ' means no seal drag entry is selected. The value is appended without ToSTR,
                ' relying on implicit conversion under Option Strict Off.
                If CurrentSealDrag > 0 Then
                    If UnitsExist(SealDragUnits(CurrentSealDrag)) Then
                        ClipString = ClipString & vbTab & SealDrag(CurrentSealDrag)
                        ClipString = ClipString & vbTab & Trim(SealDragUnits(CurrentSealDrag))
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case pumpNPSH_REF_ELEV
                ' The NPSH reference elevation value belongs to this pump, but its units are taken
                ' from the parent junction, which is the only use of ParentObj.
                If UnitsExist(ParentObj.ElevationUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(mvarNPSHRefElevation)
                    ClipString = ClipString & vbTab & Trim(ParentObj.ElevationUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case 140
                'number of pumps
                Select Case NumPumps
                    ' The sign of NumPumps picks the layout, while the shown count comes from a
                    ' separate field. Values from -1 to 1 read "1", 2 or more uses
                    ' NumberParallelPumps (for example "3 Parallel"), and -2 or less uses
                    ' NumberSeriesPumps.
                    Case -1 To 1
                        ClipString = ClipString & vbTab & "1"
                    Case Is > 0
                        ClipString = ClipString & vbTab & ToSTR(NumberParallelPumps) & " Parallel"
                    Case Is < 0
                        ClipString = ClipString & vbTab & ToSTR(NumberSeriesPumps) & " Series"
                End Select
            Case 141
                'impeller info
                If PumpType = 0 Then
                    ' ImpellerVariationType 0 or 1 shows the ratio as a percentage, so 0.9 becomes
                    ' "90%". Higher types show the absolute size with the selected configuration's
                    ' diameter units, or an empty cell if none is selected.
                    If ImpellerVariationType <= 1 Then
                        ClipString = ClipString & vbTab & ToSTR(ImpellerRatio * 100) & "%"
                    Else
                        If CurrentConfig >= 1 Then
                            ClipString = ClipString & vbTab & ToSTR(ImpellerSize) & " " & PumpConfig(CurrentConfig).ImpellerDiaUnits
                        Else
                            ClipString = ClipString & vbTab
                        End If
                    End If
                Else
                    ClipString = ClipString & vbTab
                End If
            Case 142
                ' Parameters 142 through 149 are written only when transient features are shown.
                ' Otherwise no cell at all is appended, so the row has no column for them.
                If ShowTransientFeatures() Then
                    ' Slot 0 of the transient data is reported here and slot 1 under the next
                    ' parameter, each by whether its YDataVaries(1) flag is set.
                    With mvarTransientData(0)
                        If .YDataVaries(1) Then
                            ClipString = ClipString & vbTab & "Yes"
                        Else
                            ClipString = ClipString & vbTab & "No"
                        End If
                    End With
                End If
            Case 143
                If ShowTransientFeatures() Then
                    With mvarTransientData(1)
                        If .YDataVaries(1) Then
                            ClipString = ClipString & vbTab & "Yes"
                        Else
                            ClipString = ClipString & vbTab & "No"
                        End If
                    End With
                End If
            Case 144
                If ShowTransientFeatures() Then
                    If PctDependentValues = False Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If
            Case 145
                If ShowTransientFeatures() Then
                    Select Case TransientSpecialCondition
                        Case 0
                            ClipString = ClipString & vbTab & "None"
                        Case 1
                            ClipString = ClipString & vbTab & "Ignore Transient"
                    End Select
                End If
            Case 146
                If ShowTransientFeatures() Then
                    ' Only the first repeat flag and, below, the first two event parameters are
                    ' read. An event parameter of zero or more counts as existing.
                    If mvarRepeatTransient(0) Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If
            Case 147
                If ShowTransientFeatures() Then
                    If AbsoluteTime = False Then
                        ClipString = ClipString & vbTab & "Start Time"
                    Else
                        ClipString = ClipString & vbTab & "Event"
                    End If
                End If
            Case 148
                If ShowTransientFeatures() Then
                    If mvarEventParameter(0) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If
            Case 149
                If ShowTransientFeatures() Then
                    If mvarEventParameter(1) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If
            Case pumpSIZING
                ' mvarOptimizeFlag values 5, 3 and 2 have labels, and every other value, including
                ' 0, reads "None". The pump list name in the next parameter is shown only for flag
                ' 5.
                If mvarOptimizeFlag = 5 Then
                    ClipString = ClipString & vbTab & "Sized"
                ElseIf mvarOptimizeFlag = 3 Then
                    ClipString = ClipString & vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = 2 Then
                    ClipString = ClipString & vbTab & "Cost Report Only"
                Else
                    ClipString = ClipString & vbTab & "None"
                End If
            Case pumpPLIST
                If mvarOptimizeFlag = 5 Then
                    ClipString = ClipString & vbTab & PumpListName
                Else
                    ClipString = ClipString & vbTab & "N/A"
                End If
            Case eModeDia.cpConstraints
                ' constraint display
                If mvarNumConstraints = 0 Then
                    ClipString = ClipString & vbTab & "None"
                Else
                    Dim constrainttext As String
                    constrainttext = ""
                    ' Names are stored from index 1 and joined with comma-space, so two
                    ' constraints A and B give "A, B" in a single cell.
                    For i = 1 To mvarNumConstraints
                        If i > 1 Then constrainttext = constrainttext & ", "
                        constrainttext = constrainttext & mvarConstraintName(i)
                    Next i
                    ClipString = ClipString & vbTab & constrainttext
                End If
            Case pumpNOMINAL_EFF
                'nominal efficiency
                If UnitsExist(NominalEfficiencyUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(NominalEfficiency)
                    ClipString = ClipString & vbTab & Trim(NominalEfficiencyUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case pumpNOMINAL_NPSH
                'nominal npsh
                If UnitsExist(NominalNPSHUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(NominalNPSH)
                    ClipString = ClipString & vbTab & Trim(NominalNPSHUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case 156
                'Submerged Pump
                If SubmergedPump And UnitsExist(SubmergedPumpPressureUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(SubmergedPumpPressure)
                    ClipString = ClipString & vbTab & Trim(SubmergedPumpPressureUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
                If SubmergedPump And IsHeatTransferModeled() And UnitsExist(SubmergedPumpTemperatureUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(SubmergedPumpTemperature)
                    ClipString = ClipString & vbTab & Trim(SubmergedPumpTemperatureUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case 150
                'integral check valve
                If IntegralCheckValve Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            Case 165
                'backwards rotation allowed
                If BackwardsRotationAllowed Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            Case 163
                'pump curve method
                ClipString = ClipString & vbTab & PUMPMod.GetPumpModelText(TransientModel)
            Case 161
                'pump inertia
                If UnitsExist(InertiaUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(Inertia)
                    ClipString = ClipString & vbTab & Trim(InertiaUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case 162
                'Synchronous Speed
                ClipString = ClipString & vbTab & ToSTR(SynchronousSpeed)
            Case 164
                'four-quadrant data source
                ClipString = ClipString & vbTab & GetPumpFourQuadText(FourQuadSource)
                ' This parameter fills three cells: the data source text, the angle-increment
                ' count and the angle convention. FourQuadDataAngleType 0 reads "v/alpha" and any
                ' other value "alpha/v".
                ClipString = ClipString & vbTab & ToSTR(NumAngleIncr)
                If FourQuadDataAngleType = 0 Then
                    ClipString = ClipString & vbTab & "v/alpha"
                Else
                    ClipString = ClipString & vbTab & "alpha/v"
                End If
            Case 169
                'from Steady State Pump Curve
                ClipString = ClipString & vbTab & GetSteadyStatePumpCurveText(FourQuadRatedConditions)
            Case 154
                'slurry devices
                If SSLEnabled Then 'UR-1433
                    ClipString = ClipString & vbTab & DerateMethodText(SlurryDerateMethod)
                    ' Derate methods of 1 or more need an impeller reference. A
                    ' SlurryDerateImpellerLink of 0 defers to the configuration and leaves the
                    ' units cell empty.
                    If SlurryDerateMethod >= 1 Then
                        If SlurryDerateImpellerLink = 0 Then
                            ClipString = ClipString & vbTab & "See Configuration" & vbTab
                        Else
                            ClipString = ClipString & vbTab & ToSTR(SlurryDerateImpellerSize)
                            ClipString = ClipString & vbTab & Trim(SlurryDerateImpellerSizeUnits)
                        End If
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    ' Percent fines applies only to derate method 1, and every other method gets
                    ' an empty cell.
                    If SlurryDerateMethod = 1 Then
                        ClipString = ClipString & vbTab & ToSTR(SlurryDeratePercentFines)
                    Else
                        ClipString = ClipString & vbTab
                    End If
                Else    'UR-1142
                    ClipString = ClipString & vbTab & DerateMethodText(SlurryDerateMethod)
                End If
            Case 166
                'UserPumpCH (4 quadrant user data)
                If UserPumpCH < 0 Then
                    ClipString = ClipString & vbTab & "N/A"
                Else
                    ClipString = ClipString & vbTab & ToSTR(UserPumpCH)
                End If
            Case 167
                'UserPumpCQ (4 quadrant user data)
                If UserPumpCQ < 0 Then
                    ClipString = ClipString & vbTab & "N/A"
                Else
                    ClipString = ClipString & vbTab & ToSTR(UserPumpCQ)
                End If
            Case 168
                'UserPumpCE (4 quadrant user data)
                If UserPumpCE < 0 Then
                    ClipString = ClipString & vbTab & "N/A"
                Else
                    ClipString = ClipString & vbTab & ToSTR(UserPumpCE)
                End If
            Case 155
                If SSLEnabled Then 'UR-1433
                    'slurry devices
                    If SlurryDerateMethod >= 1 Then
                        If SlurryEffDeratingType = 0 Then
                            ClipString = ClipString & vbTab & "Same As Head"
                        Else
                            ClipString = ClipString & vbTab & ToSTR(SlurryEffDeratingValue)
                        End If
                    Else
                        ClipString = ClipString & vbTab
                    End If
                Else    'UR-1142
                    'no efficiency field for no derating method
                End If
            Case 181
                ' minimum speed
                If MinPumpSpeed > 0 Then ClipString = ClipString & vbTab & (MinPumpSpeed * 100).ToString Else ClipString = ClipString & vbTab
            Case 182
                ' piping group
                If EmptyString(PipingGroup) <= 0 Then ClipString = ClipString & vbTab & PipingGroup Else ClipString = ClipString & vbTab
            Case 172
                'POR source type
                Select Case PORSourceType
                    Case -1
                        ' An unspecified source still fills three cells, matching the label, lower
                        ' and upper cells written for a specified source.
                        ClipString = ClipString & vbTab & "Not Specified" & vbTab & vbTab
                    Case 0
                        ClipString = ClipString & vbTab & "User Specified"
                    Case 1
                        ClipString = ClipString & vbTab & "HI 9.6.3: Ns<=4500"
                    Case 2
                        ClipString = ClipString & vbTab & "HI 9.6.3: Ns>4500 and Ns<=7000"
                    Case 3
                        ClipString = ClipString & vbTab & "HI 9.6.3: Ns>7000 and Ns<=10000"
                    Case 4
                        ClipString = ClipString & vbTab & "HI 9.6.3: Ns>10000"
                End Select
                ' For a specified source, a lower or upper bound of zero or less leaves its cell
                ' empty, and a positive bound is printed with ToString.
                If PORSourceType >= 0 Then
                    If PORLower > 0 Then ClipString = ClipString & vbTab & PORLower.ToString Else ClipString = ClipString & vbTab
                    If PORUpper > 0 Then ClipString = ClipString & vbTab & PORUpper.ToString Else ClipString = ClipString & vbTab
                End If
            Case 175
                ' This always adds five cells: flow units, then low and high flow limits at full
                ' and minimum speed. Each limit of zero or less leaves an empty cell.
                If UnitsExist(AORFlowUnits) Then ClipString = ClipString & vbTab & AORFlowUnits.ToString Else ClipString = ClipString & vbTab
                If AORLowFlowFullSpeed > 0 Then ClipString = ClipString & vbTab & AORLowFlowFullSpeed.ToString Else ClipString = ClipString & vbTab
                If AORLowFlowMinSpeed > 0 Then ClipString = ClipString & vbTab & AORLowFlowMinSpeed.ToString Else ClipString = ClipString & vbTab
                If AORHighFlowFullSpeed > 0 Then ClipString = ClipString & vbTab & AORHighFlowFullSpeed.ToString Else ClipString = ClipString & vbTab
                If AORHighFlowMinSpeed > 0 Then ClipString = ClipString & vbTab & AORHighFlowMinSpeed.ToString Else ClipString = ClipString & vbTab
        End Select
    End Sub
End Class
