' Builds the read-only property summary for a compressor/fan junction in a C1FlexGrid. It first
' rewrites the elevation rows already in column 3, then adds sections and rows through
' AddGEGridSection and AddGEGridRow. Each row carries a label, a display string, an edit type and
' a numeric tag such as 102 or 152. Which rows appear depends on PumpType, ControlType, the
' thermal, slurry, transient and sizing settings, and feature flags. The common junction rows come
' from Parent.FillEditGridJctCommon inside the "Optional" section, so the sections come out in the
' fixed order of the calls.
Partial Friend Class CJctPump
    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon) As Boolean

        ' Error skipping is switched on only in EXE_Mode. There, a failure while building one row
        ' moves on to the next statement, so the rest of the grid is still built instead of the
        ' call aborting.
        If EXE_Mode Then On Error Resume Next

        Dim ValueStr As String
        Dim i As Integer
        Dim OK As Boolean

        ' Shared display text for any value that is unset, has no units, or is not positive.
        Dim NONE_STRING As String = "Unspecified"
        With GEGrid
            ' The loop runs from the last row to row 0 because RemoveItem shifts every later row
            ' up by one; walking backwards keeps the indexes not yet visited valid. The net effect
            ' is a single "Elevation" row: the inlet row is relabelled and the outlet row is
            ' dropped.
            For i = .Rows - 1 To 0 Step -1
                If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, i, 3) = "Inlet Elevation" Then
                    .TextMatrix(i, 3) = "Elevation"
                ElseIf .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, i, 3) = "Outlet Elevation" Then
                    .RemoveItem(i)
                End If
            Next
        End With
        OK = AddGEGridSection(GEGrid, "Compressor Model", 0, 0)
        ' PumpType selects the primary specification: 0 takes its speed from a configuration, 1
        ' and 2 are fixed flow, 3 is fixed head, 4 is fixed pressure rise and 5 is fixed ratio.
        ' Any other value adds no primary row.
        Select Case PumpType
            Case 0 'FindSpeed
                ' A CurrentConfig of 0 or less means no configuration is selected. A selected
                ' configuration shows its name, or its number when the name is empty; for example,
                ' config 2 with no name shows "(Current = #2)".
                If CurrentConfig > 0 Then
                    With mvarPumpConfig(CurrentConfig)
                        If Not EmptyString(.ConfigName) Then
                            OK = AddGEGridRow(GEGrid, "All Configuration Data", "(Current = " + .ConfigName + ")", 0, 104, "")
                        Else
                            OK = AddGEGridRow(GEGrid, "All Configuration Data", "(Current = #" & ToSTR(CurrentConfig) + ")", 0, 104, "")
                        End If
                    End With
                Else
                    OK = AddGEGridRow(GEGrid, "All Configuration Data", "No Configurations Defined", 0, 104, "")
                End If
                ' Only the three listed RefDensityType values produce a row; any other value
                ' leaves Reference Density out.
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        OK = AddGEGridRow(GEGrid, "Reference Density", "No Correction", 0, 114, "")
                    Case refdensityEnum.WaterAtSTP
                        OK = AddGEGridRow(GEGrid, "Reference Density", "Water @STP", 0, 114, "")
                    Case refdensityEnum.UserSpecified
                        OK = AddGEGridRow(GEGrid, "Reference Density", "User Specified (" + RefDensityUserValue.ToString + " " + RefDensityUserUnits + ")", 0, 114, "")
                End Select
            Case 1, 2 'typeconstflow
                If UnitsExist(DesignFlowHeadUnits) Then
                    ' In settling slurry mode the label gains the SlurryFlowText suffix for
                    ' SlurryFlowType, so the grid shows which flow basis DesignFlowHead refers to.
                    If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                        OK = AddGEGridRow(GEGrid, "Fixed Flow " & SlurryFlowText(SlurryFlowType), ToSTR(DesignFlowHead) & " " & DesignFlowHeadUnits, 0, 102, "")
                    Else
                        OK = AddGEGridRow(GEGrid, "Fixed Flow", ToSTR(DesignFlowHead) & " " & DesignFlowHeadUnits, 0, 102, "")
                    End If
                Else
                    OK = AddGEGridRow(GEGrid, "Fixed Flow", NONE_STRING, 0, 102, "")
                End If
            Case 4 'CDeltaP
                If UnitsExist(DesignFlowHeadUnits) Then
                    OK = AddGEGridRow(GEGrid, "Fixed Pressure Rise", ToSTR(DesignFlowHead) & " " & DesignFlowHeadUnits, 0, 102, "")
                Else
                    OK = AddGEGridRow(GEGrid, "Fixed Pressure Rise", NONE_STRING, 0, 102, "")
                End If
            Case 3 'CDeltaH
                If UnitsExist(DesignFlowHeadUnits) Then
                    OK = AddGEGridRow(GEGrid, "Fixed Head Rise", ToSTR(DesignFlowHead) & " " & DesignFlowHeadUnits, 0, 102, "")
                Else
                    OK = AddGEGridRow(GEGrid, "Fixed Head Rise", NONE_STRING, 0, 102, "")
                End If
            Case 5 'CPressureRatio
                If UnitsExist(DesignFlowHeadUnits) Then
                    ' The ratio is printed without unit text, but UnitsExist on
                    ' DesignFlowHeadUnits still decides whether the value or "Unspecified" is
                    ' shown.
                    OK = AddGEGridRow(GEGrid, "Fixed Compression Ratio", ToSTR(DesignFlowHead), 0, 102, "")
                Else
                    OK = AddGEGridRow(GEGrid, "Fixed Compression Ratio", NONE_STRING, 0, 102, "")
                End If
        End Select
        ' Efficiency is listed for every fixed-specification type but not for PumpType 0.
        If PumpType <> 0 Then
            If UnitsExist(NominalEfficiencyUnits) Then
                OK = AddGEGridRow(GEGrid, "Nominal Efficiency", ToSTR(NominalEfficiency) & " " & NominalEfficiencyUnits, 0, 128, "")
            Else
                OK = AddGEGridRow(GEGrid, "Nominal Efficiency", NONE_STRING, 0, 128, "")
            End If
        End If
        ' Types 1 and 2 (fixed flow) get no static/stagnation row. A Stagnation of 0 means
        ' stagnation; any other value means static.
        If PumpType = 0 Or PumpType = 4 Or PumpType = 3 Or PumpType = 5 Then
            If Stagnation = 0 Then
                OK = AddGEGridRow(GEGrid, "Static/Stagnation Properties", "Stagnation Pressure Rise", 0, 151, "")
            Else
                OK = AddGEGridRow(GEGrid, "Static/Stagnation Properties", "Static Pressure Rise", 0, 151, "")
            End If
        End If
        ' Only when mvarOptimizeFlag is 5 (shown later as "Automated Size") and PumpType is 0.
        ' This row reuses DesignFlowHead and DesignFlowHeadUnits, which the fixed types above
        ' display under other labels.
        If (mvarOptimizeFlag = 5 And PumpType = 0) Then
            If UnitsExist(DesignFlowHeadUnits) Then
                OK = AddGEGridRow(GEGrid, "Design Flow Rate", ToSTR(DesignFlowHead) & " " & DesignFlowHeadUnits, 0, 105, "")
            Else
                OK = AddGEGridRow(GEGrid, "Design Flow Rate", NONE_STRING, 0, 105, "")
            End If
        End If
        If IntegralCheckValve Then
            OK = AddGEGridRow(GEGrid, "Check Valve at Discharge", "Yes", 0, 150, "")
        Else
            OK = AddGEGridRow(GEGrid, "Check Valve at Discharge", "No", 0, 150, "")
        End If
        ' ThermalPercentage doubles as the polytropic constant here and as the thermal percentage
        ' or heat input in the Thermal section. Any ThermalEffType other than 1 or 2 is shown as
        ' Adiabatic.
        If ThermalEffType = 1 Then 'polytropinc
            If ThermalPercentage > 0 Then
                OK = AddGEGridRow(GEGrid, "Compression Process", "Polytropic Constant: " & ToSTR(ThermalPercentage), 0, 124, "")
            Else
                OK = AddGEGridRow(GEGrid, "Compression Process", "Polytropic Constant: " & NONE_STRING, 0, 124, "")
            End If
        ElseIf ThermalEffType = 2 Then 'UseEfficiencyData
            OK = AddGEGridRow(GEGrid, "Compression Process", "Use Efficiency Data", 0, 124, "")
        Else
            OK = AddGEGridRow(GEGrid, "Compression Process", "Adiabatic", 0, 124, "")
        End If
        ' Minimum speed, correction group, POR and AOR rows appear only when EnableMisaVoFeatures
        ' is set.
        If EnableMisaVoFeatures Then
            ' MinPumpSpeed is printed as stored with " %" appended, whereas Speed below is
            ' multiplied by 100. For example, a Speed of 0.85 displays as 85 followed by %.
            If MinPumpSpeed > 0 Then
                OK = AddGEGridRow(GEGrid, "Minimum Speed", ToSTR(MinPumpSpeed) + " %", 0, 181, "")
            Else
                OK = AddGEGridRow(GEGrid, "Minimum Speed", NONE_STRING, 0, 181, "")
            End If
            ' The group shows only for PumpType 0 with a non-empty PipingGroup. Otherwise
            ' "Unspecified" is shown, even if a group name is stored.
            If Not EmptyString(PipingGroup) And PumpType = 0 Then
                OK = AddGEGridRow(GEGrid, "Group For Pump Correction", PipingGroup, 0, 182, "")
            Else
                OK = AddGEGridRow(GEGrid, "Group For Pump Correction", NONE_STRING, 0, 182, "")
            End If
            ' Only the user source (0) adds the POR Lower and Upper rows, tagged 174 and 173.
            ' Values outside -1..4 add no POR row at all.
            Select Case PORSourceType
                Case -1 'DefaultSource
                    OK = AddGEGridRow(GEGrid, "POR Source", "None", 0, 172, "")
                Case 0 'UserSource
                    OK = AddGEGridRow(GEGrid, "POR Source", "User Defined", 0, 172, "")
                    If PORLower > 0 Then
                        OK = AddGEGridRow(GEGrid, "POR Lower", ToSTR(PORLower) + " % BEP", 0, 174, "")
                    Else
                        OK = AddGEGridRow(GEGrid, "POR Lower", NONE_STRING, 0, 174, "")
                    End If
                    If PORUpper > 0 Then
                        OK = AddGEGridRow(GEGrid, "POR Upper", ToSTR(PORUpper) + " % BEP", 0, 173, "")
                    Else
                        OK = AddGEGridRow(GEGrid, "POR Upper", NONE_STRING, 0, 173, "")
                    End If
                Case 1 'Source1
                    OK = AddGEGridRow(GEGrid, "POR Source", "HI Standard <=4500", 0, 172, "")
                Case 2 'Source2
                    OK = AddGEGridRow(GEGrid, "POR Source", "HI Standard >4500 and <=7000", 0, 172, "")
                Case 3 'Source3
                    OK = AddGEGridRow(GEGrid, "POR Source", "HI Standard >7000 and <=10000", 0, 172, "")
                Case 4 'Source4
                    OK = AddGEGridRow(GEGrid, "POR Source", "HI Standard >10000", 0, 172, "")
            End Select
            ' Without AOR flow units, the four AOR flow rows collapse into one "AOR Source" row
            ' with tag 175. With units, each flow that is 0 or less shows as "Unspecified".
            If UnitsExist(AORFlowUnits) Then
                If AORLowFlowFullSpeed > 0 Then
                    OK = AddGEGridRow(GEGrid, "AOR Full Speed Low Flow", ToSTR(AORLowFlowFullSpeed) + " " + AORFlowUnits.ToString, 0, 176, "")
                Else
                    OK = AddGEGridRow(GEGrid, "AOR Full Speed Low Flow", NONE_STRING, 0, 176, "")
                End If
                If AORHighFlowFullSpeed > 0 Then
                    OK = AddGEGridRow(GEGrid, "AOR Full Speed High Flow", ToSTR(AORHighFlowFullSpeed) + " " + AORFlowUnits.ToString, 0, 178, "")
                Else
                    OK = AddGEGridRow(GEGrid, "AOR Full Speed High Flow", NONE_STRING, 0, 178, "")
                End If
                If AORLowFlowMinSpeed > 0 Then
                    OK = AddGEGridRow(GEGrid, "AOR Min Speed Low Flow", ToSTR(AORLowFlowMinSpeed) + " " + AORFlowUnits.ToString, 0, 177, "")
                Else
                    OK = AddGEGridRow(GEGrid, "AOR Min Speed Low Flow", NONE_STRING, 0, 177, "")
                End If
                If AORHighFlowMinSpeed > 0 Then
                    OK = AddGEGridRow(GEGrid, "AOR Min Speed High Flow", ToSTR(AORHighFlowMinSpeed) + " " + AORFlowUnits.ToString, 0, 179, "")
                Else
                    OK = AddGEGridRow(GEGrid, "AOR Min Speed High Flow", NONE_STRING, 0, 179, "")
                End If
            Else
                OK = AddGEGridRow(GEGrid, "AOR Source", "None", 0, 175, "")
            End If
        End If

        OK = AddGEGridSection(GEGrid, "Variable Speed", 0, 0)
        ' ControlType 0 means a fixed speed, displayed as a percentage; any other ControlType
        ' displays the control setpoint instead.
        If ControlType = 0 Then
            If Speed > 0 Then
                OK = AddGEGridRow(GEGrid, "Speed", ToSTR(100.0F * Speed) + "%", 0, 106, "")
            Else
                OK = AddGEGridRow(GEGrid, "Speed", NONE_STRING, 0, 106, "")
            End If
        Else
            ' ValueStr is built once and then given a suffix. The checks run in order (discharge
            ' pressure, then suction pressure, then settling-slurry flow), and the first match
            ' sets the label.
            If UnitsExist(ControlUnits) Then
                ValueStr = ToSTR(ControlValue) & " " & ControlUnits
                If IsControlDischargePressurePump Then
                    If ControlPressureStagnation = 0 Then
                        OK = AddGEGridRow(GEGrid, "Compressor/Fan Control", ValueStr + " (Discharge Stagnation)", 0, 152, "")
                    Else
                        OK = AddGEGridRow(GEGrid, "Compressor/Fan Control", ValueStr + " (Discharge Static)", 0, 152, "")
                    End If
                ElseIf IsControlSuctionPressurePump Then
                    If ControlPressureStagnation = 0 Then
                        OK = AddGEGridRow(GEGrid, "Compressor/Fan Control", ValueStr + " (Suction Stagnation)", 0, 152, "")
                    Else
                        OK = AddGEGridRow(GEGrid, "Compressor/Fan Control", ValueStr + " (Suction Static)", 0, 152, "")
                    End If
                ElseIf SlurryMode() = slurrymodeEnum.slurrymodeSettling And IsControlFlowPump Then
                    OK = AddGEGridRow(GEGrid, "Compressor/Fan Control " & SlurryFlowText(SlurryFlowType), ValueStr, 0, 152, "")
                Else
                    OK = AddGEGridRow(GEGrid, "Compressor/Fan Control", ValueStr, 0, 152, "")
                End If
            Else
                ' When ControlUnits are missing, the row is labelled "Pump Control" rather than
                ' "Compressor/Fan Control", with the same tag 152.
                OK = AddGEGridRow(GEGrid, "Pump Control", NONE_STRING, 0, 152, "")
            End If
            ' Inside this Else branch ControlType is already non-zero, so only the
            ' pressure-control test decides. ControlIfExceeded 0, 1 and 2 map to Always, above and
            ' below; other values add no row.
            If (IsControlDischargePressurePump Or IsControlSuctionPressurePump) And ControlType <> 0 Then
                Select Case ControlIfExceeded
                    Case 1
                        OK = AddGEGridRow(GEGrid, "Control Type", "Only if value above", 0, 107, "")
                    Case 2
                        OK = AddGEGridRow(GEGrid, "Control Type", "Only if value below", 0, 107, "")
                    Case 0
                        OK = AddGEGridRow(GEGrid, "Control Type", "Always", 0, 107, "")
                End Select
            End If
        End If

        ' The Thermal section appears only when heat transfer is modeled. ThermalEffType 0 and 1
        ' read ThermalPercentage as a percentage, 2 reads it as a heat input with units, and other
        ' values add nothing.
        If IsHeatTransferModeled() Then
            OK = AddGEGridSection(GEGrid, "Thermal", 0, 0)
            If UnitsExist(ThermalPercentageUnits) Then
                Select Case ThermalEffType
                    Case 0
                        OK = AddGEGridRow(GEGrid, "Thermal Energy Transfer", ToSTR(ThermalPercentage) & "% of ideal efficiency", 0, 110, "")
                    Case 1
                        OK = AddGEGridRow(GEGrid, "Thermal Energy Transfer", ToSTR(ThermalPercentage) & "% of inefficiency", 0, 110, "")
                    Case 2
                        OK = AddGEGridRow(GEGrid, "User Specified Heat Input", ToSTR(ThermalPercentage) & " " & ThermalPercentageUnits, 0, 110, "")
                End Select
            Else
                OK = AddGEGridRow(GEGrid, "Thermal Energy Transfer", NONE_STRING, 0, 110, "")
            End If
        End If

        ' Slurry de-rating is listed only when SSLEnabled. Method 3 shows the three user
        ' coefficients CH, CQ and CE, each "Unspecified" when 0 or less. Every other method
        ' collapses into one summary row tagged 154.
        If SSLEnabled Then
            OK = AddGEGridSection(GEGrid, "Slurry De-Rating", 0, 0)

            If SlurryDerateMethod <> 3 Then
                OK = AddGEGridRow(GEGrid, "All Slurry De-Rating Data", NONE_STRING, 0, 154, "")
            Else
                If (UserPumpCH <= 0) Then
                    OK = AddGEGridRow(GEGrid, "User CH", NONE_STRING, 0, 166, "")
                Else
                    OK = AddGEGridRow(GEGrid, "User CH", ToSTR(UserPumpCH), 0, 166, "")
                End If
                If (UserPumpCQ <= 0) Then
                    OK = AddGEGridRow(GEGrid, "User CQ", NONE_STRING, 0, 167, "")
                Else
                    OK = AddGEGridRow(GEGrid, "User CQ", ToSTR(UserPumpCQ), 0, 167, "")
                End If
                If (UserPumpCE <= 0) Then
                    OK = AddGEGridRow(GEGrid, "User CE", NONE_STRING, 0, 168, "")
                Else
                    OK = AddGEGridRow(GEGrid, "User CE", ToSTR(UserPumpCE), 0, 168, "")
                End If
            End If

        End If

        If ShowTransientFeatures() Then
            OK = AddGEGridSection(GEGrid, "Transient Data", 0, 0)
            ' A negative event parameter marks the event as undefined. The check reads
            ' mvarEventParameter directly, while the text is produced from the EventParameter
            ' property.
            If mvarEventParameter(0) < 0 Then
                OK = AddGEGridRow(GEGrid, "First Event", "Undefined", 0, 148, "")
            Else
                OK = AddGEGridRow(GEGrid, "First Event", GetEventText(EventParameter(0), False), 0, 148, "")
            End If
            If mvarEventParameter(1) < 0 Then
                OK = AddGEGridRow(GEGrid, "Second Event", "Undefined", 0, 149, "")
            Else
                OK = AddGEGridRow(GEGrid, "Second Event", GetEventText(EventParameter(1), False), 0, 149, "")
            End If

            ' AbsoluteTime values 0 to 3 map to the four initiation modes; any other value adds no
            ' initiation row.
            Select Case AbsoluteTime
                Case 0 'StartAtTime
                    OK = AddGEGridRow(GEGrid, "Transient Initiation", "Start Time", 0, 147, "")
                Case 1 'SingleEvent
                    OK = AddGEGridRow(GEGrid, "Transient Initiation", "Single Event", 0, 147, "")
                Case 2 'CyclicDualEvents
                    OK = AddGEGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events", 0, 147, "")
                Case 3 'SequentialDualEvents
                    OK = AddGEGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events", 0, 147, "")
            End Select
            ' Each transient data set reports "Apply New Transient Data" only when its
            ' YDataVaries(1) flag is set.
            If mvarTransientData(0).YDataVaries(1) Then
                OK = AddGEGridRow(GEGrid, "First Transient Data", "Apply New Transient Data", 0, 142, "")
            Else
                OK = AddGEGridRow(GEGrid, "First Transient Data", "None", 0, 142, "")
            End If
            If mvarTransientData(1).YDataVaries(1) Then
                OK = AddGEGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data", 0, 143, "")
            Else
                OK = AddGEGridRow(GEGrid, "Second Transient Data", "None", 0, 143, "")
            End If
            ' One Repeat row covers both transient sets; either flag being set shows "Yes".
            If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
                OK = AddGEGridRow(GEGrid, "Repeat Transient", "Yes", 0, 146, "")
            Else
                OK = AddGEGridRow(GEGrid, "Repeat Transient", "No", 0, 146, "")
            End If
            Select Case TransientSpecialCondition
                Case 0
                    OK = AddGEGridRow(GEGrid, "Transient Special Condition", "None", 0, 145, "")
                Case 1
                    OK = AddGEGridRow(GEGrid, "Transient Special Condition", "Ignore Transient Data", 0, 145, "")
            End Select
        End If

        OK = AddGEGridSection(GEGrid, "Optional", 0, 0)
        ' Parent adds the common junction rows here, so they sit under "Optional" ahead of the
        ' Special Condition row. That row reads SpecialCondition from Parent as well.
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        Select Case Parent.SpecialCondition
            Case 0
                OK = AddGEGridRow(GEGrid, "Special Condition", "None", 0, 101, "")
            Case 1
                OK = AddGEGridRow(GEGrid, "Special Condition", "Off", 0, 101, "")
            Case 2
                OK = AddGEGridRow(GEGrid, "Special Condition", "Off With Flow Through", 0, 101, "")
        End Select

        ' NumPumps 0 or 1 shows a plain count, above 1 the parallel count, and below -1 the series
        ' count from NumberSeriesPumps. A NumPumps of exactly -1 adds no count row.
        If NumPumps = 0 Or NumPumps = 1 Then
            OK = AddGEGridRow(GEGrid, "Number of Compressor/Fans", ToSTR(NumberParallelPumps), 0, 140, "")
        ElseIf NumPumps > 1 Then
            OK = AddGEGridRow(GEGrid, "Number of Parallel Compressor/Fans", ToSTR(NumberParallelPumps), 0, 140, "")
        ElseIf NumPumps < -1 Then
            OK = AddGEGridRow(GEGrid, "Number of Series Compressor/Fans", ToSTR(NumberSeriesPumps), 0, 140, "")
        End If

        ' Always added, whatever the settings, as the entry row for motor and VFD efficiencies.
        OK = AddGEGridRow(GEGrid, "Motor and VFD Efficiencies", "Apply New Efficiencies", 0, 139, "")

        If IsAutomatedSizingUsedAny() Then
            OK = AddGEGridSection(GEGrid, "Sizing", 0, 0)

            ' mvarOptimizeFlag 5 is automated sizing, 3 uses cost in sizing, and 2 reports cost
            ' only; every other value is "None".
            Select Case mvarOptimizeFlag
                Case 5
                    OK = AddGEGridRow(GEGrid, "Sizing Level", "Automated Size", 0, 115, "")
                Case 2, 3
                    If mvarOptimizeFlag = 3 Then
                        OK = AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", 0, 115, "")
                    Else
                        OK = AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", 0, 115, "")
                    End If
                Case Else
                    OK = AddGEGridRow(GEGrid, "Sizing Level", "None", 0, 115, "")
            End Select

            ' The constraint combo list text is fetched and kept in geJctConstraintsComboText
            ' before the row is added with edit type 4. With exactly one constraint, its name from
            ' index 1 is appended to the count.
            geJctConstraintsComboText = GetGEJctGridComboListText(0)
            If NumConstraints = 1 Then
                OK = AddGEGridRow(GEGrid, "# Constraints", ToSTR(mvarNumConstraints) + " (" + mvarConstraintName(1) + ")", 4, 117, geJctConstraintsComboText)
            Else
                OK = AddGEGridRow(GEGrid, "# Constraints", ToSTR(mvarNumConstraints), 4, 117, geJctConstraintsComboText)
            End If
        End If

        ' The Cost section reuses tag 115 from Sizing Level. Only mvarOptimizeFlag 2 reads
        ' "Included", so flag 3 shows "Not Included" here even though Sizing lists it as "Cost
        ' Used in Sizing".
        If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcPumpEnergy Or ShowFullCostInfo() Then
            OK = AddGEGridSection(GEGrid, "Cost", 0, 0)
            Select Case mvarOptimizeFlag
                Case 2
                    OK = AddGEGridRow(GEGrid, "Cost Report", "Included", 0, 115, "")
                Case Else
                    OK = AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, 115, "")
            End Select
        End If

    End Function

End Class
