' Resolves a parameter label, given together with a junction type, into the ChangeParamsEnum
' identifier for the junction property that label names. The one function dispatches first on the
' junction type and then on the whole label text. As a result, the same label can resolve to
' different identifiers for different types, and a label accepted for one type can be rejected for
' another. Results come back two ways: the return value on a match, and the ByRef error flag,
' which is written only when a listed type does not recognise the label. Option Compare Text is in
' force, so every Case label comparison below ignores letter case.
Option Compare Text

Partial Module ComponentData
#Region "Methods"
    ''' <summary>
    ''' Returns the ChangeParamsEnum value that LocalString names within the label set of JctType. A
    ''' match never writes ErrorFlag, so after a successful call the flag still holds whatever the
    ''' caller passed in; only a Case Else path sets chngerrInvalidParamID. On that path no return
    ''' value is assigned, so the function yields the enum's default value. The same happens, with
    ''' ErrorFlag left untouched, when JctType is none of the types in the outer Select. JctType is
    ''' passed ByRef but is never reassigned here.
    ''' </summary>
    Private Function GetExcelParamForJctType(ByRef JctType As GlobalDeclarations.JunctionTypeEnum, ByVal LocalString As String, ByRef ErrorFlag As ChangeObjErrorEnum) As ChangeParamsEnum

        ' The outer Select picks the label list for the junction type, and each branch holds its
        ' own complete list. Common labels such as Junction Name, Sizing/Cost Setting or Design
        ' Factor are therefore repeated in every branch that accepts them, and making a label
        ' valid for more types means editing each of those branches. For example, PUMP with
        ' "trimmed impeller ratio as percent" returns prmJctPumpImpellerRatioPct, while TURBINE
        ' with the same text falls to its Case Else.
        Select Case JctType
            ' Air valve labels. This branch has no Design Factor, Inlet Elevation, Outlet
            ' Elevation or Initial Guess Temperature case. So "Design Factor" given for an air
            ' valve lands in Case Else and sets chngerrInvalidParamID.
            Case GlobalDeclarations.JunctionTypeEnum.AIR_VALVE
                ' Inside each branch, Select Case tests the Case lines from top to bottom and
                ' stops at the first whole-string match. Several comma-separated labels on one
                ' Case line are alternatives for the same identifier. Text is not trimmed, so
                ' "Junction Name " with a trailing space matches nothing.
                Select Case LocalString
                    ' Cracking Pressure resolves to the air valve identifier here. Under
                    ' RELIEF_VALVE the same text resolves to prmJctReliefVlvSetPres, so the
                    ' junction type passed in decides which property a shared label refers to.
                    Case "Cracking Pressure", "Inlet Cracking Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctAirValveCrackPressure
                    ' Gas Pressure and Gas External Pressure are two whole labels for one
                    ' identifier; neither is a prefix match for the other.
                    Case "Gas Pressure", "Gas External Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctAirValveGasPressure
                    ' Both spellings of the initial gas mass label resolve to
                    ' prmJctAirValveInitialGasMass.
                    Case "Initial Gas Mass", "Initial Gas Mass In System"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctAirValveInitialGasMass
                    ' The intermediate orifice activation labels resolve to prmJctAirValveTrigger,
                    ' an identifier whose name differs from the label wording; when adding
                    ' aliases, go by the identifier rather than the label text.
                    Case "Intermediate Orifice Activation", "Intermediate Orifice Activation Value"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctAirValveTrigger
                    ' Elevation resolves to prmPipeDesignFctAddLoss here and in every other branch
                    ' that lists it. The identifier is shared across junction types, not specific
                    ' to air valves.
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    ' Initial Guess Pressure resolves to prmPipeInitialGuessFlowrate here and in
                    ' every other branch that lists it.
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    ' Junction Name resolves to prmPipeName in every branch of this function; no
                    ' junction-specific name identifier is returned anywhere.
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    ' Each orifice CdA has a short form and a Full Open form on one Case line, so
                    ' both reach the same identifier. Inflow, Outflow and Intermediate stay
                    ' distinct because the whole label must match.
                    Case "Orifice CdA Inflow", "Full Open Orifice CdA Inflow"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctAirValveOrificeCdAInflow
                    Case "Orifice CdA Outflow", "Full Open Orifice CdA Outflow"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctAirValveOrificeCdAOutflow
                    Case "Orifice CdA Intermediate", "Full Open Orifice CdA Intermediate"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctAirValveOrificeCdAIntermediate
                    ' Sizing/Cost Setting resolves to prmPipeOptLevel in every branch that lists
                    ' it. The slash is literal label text, not a separator between two labels.
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    ' Special Condition resolves to prmPipeSpecialCond in every branch that lists
                    ' it. DEAD_END and TEE_AND_WYE do not list it, so it is rejected for those
                    ' types.
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    ' Any label not matched above, including an empty string, sets the error flag
                    ' and leaves the return value unassigned. Exit Function ends the call here, so
                    ' nothing placed after the outer Select would run for a failed lookup.
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Area change labels. Like most branches below, it accepts both the generic Elevation
            ' and a separate Inlet Elevation, and both resolve to prmPipeDesignFctAddLoss. Outlet
            ' Elevation resolves to the different identifier prmPipeDesignFctHT.
            Case GlobalDeclarations.JunctionTypeEnum.AREA_CHANGE
                Select Case LocalString
                    ' This label reads "(for sonic choking)" here but "(For sonic choking)" in
                    ' other branches. Under Option Compare Text either capitalization of the input
                    ' matches both.
                    Case "CdA (for sonic choking)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctAChangeCdA
                    ' Design Factor resolves to the shared prmPipeDesignFct in every branch that
                    ' lists it, HEAT_EXCH included.
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    ' Initial Guess Temperature resolves to prmJctCommInitialGuessTemperature in
                    ' every branch that lists it. AIR_VALVE, GAS_ACCUMULATOR, LIQUID_ACCUMULATOR,
                    ' SURGE_TANK, TANK and TURBINE have no case for it, so it fails for those
                    ' types.
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    ' Loss Value and User Specified K are alternatives for the area change loss
                    ' identifier; ELBOW pairs the same two labels with its own identifier.
                    Case "Loss Value", "User Specified K"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctAChangeLossValue
                    ' Outlet Elevation resolves to prmPipeDesignFctHT in every branch that lists
                    ' it. That is a different identifier from the one Inlet Elevation and
                    ' Elevation return.
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    ' For example, "Xt Value" given for an area change reaches this point and sets
                    ' chngerrInvalidParamID, because only the valve-type branches list it.
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Branch labels: the common set plus the imposed flow rate and its temperature.
            Case GlobalDeclarations.JunctionTypeEnum.BRANCH
                Select Case LocalString
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    ' Imposed Flow and Source/Sink Flow Rate resolve to the same identifier. The
                    ' slash in the second label is literal text.
                    Case "Imposed Flow", "Source/Sink Flow Rate"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctBranchImposedFlow
                    ' Three alternatives resolve to prmJctBranchImposedTemp. "Source/Sink
                    ' Temperature" and "Source/Sink Temperature/Enthalpy" are separate whole
                    ' strings, so each must be listed for it to match.
                    Case "Imposed Flow Temperature", "Source/Sink Temperature", "Source/Sink Temperature/Enthalpy"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctBranchImposedTemp
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Check valve labels. This is one of the longest lists, with labels for force balance,
            ' estimated fluid velocity and user specified fluid velocity, each named by a long and
            ' a short or lower-case form.
            Case GlobalDeclarations.JunctionTypeEnum.CHECK_VALVE
                Select Case LocalString
                    Case "CdA (for sonic choking)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvCdA
                    ' Both force balance area labels resolve to prmJctCheckVlvFBArea.
                    Case "Area (Force Balance)", "Disk/Plug Area (force balance)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvFBArea
                    ' These two labels differ only in letter case. With Option Compare Text in
                    ' force, either capitalization of the text reaches
                    ' prmJctCheckVlvEstVelDecelerationInterval.
                    Case "Deceleration Calculation Interval (Estimated Fluid Velocity)", "Deceleration Calculation Interval (estimated fluid velocity)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvEstVelDecelerationInterval
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    ' The Swing form and the "Disk Distance To CG" form both resolve to
                    ' prmJctCheckVlvFBSwingDistanceToCG; the parenthesised part is part of the
                    ' label and must match exactly.
                    Case "Distance To Center Of Gravity (Force Balance, Swing)", "Disk Distance To CG (force balance)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvFBSwingDistanceToCG
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    ' The longer label with the user specified velocity suffix and the bare
                    ' "Forward Velocity To Close" both resolve to
                    ' prmJctCheckVlvCustomVelForwardCloseVelocity.
                    Case "Forward Velocity To Close (User Specified Fluid Velocity)", "Forward Velocity To Close"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvCustomVelForwardCloseVelocity
                    ' Both inertia labels resolve to prmJctCheckVlvFBSwingInertia.
                    Case "Inertia (Force Balance, Swing)", "Disk Inertia (force balance)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvFBSwingInertia
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    ' Loss Value and Full Open Loss Value both resolve to prmJctCheckVlvLossValue.
                    Case "Loss Value", "Full Open Loss Value"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvLossValue
                    ' The Translating label and the plug travel label both resolve to
                    ' prmJctCheckVlvFBTransMaxLength.
                    Case "Max. Travel Length (Force Balance, Translating)", "Plug Max Travel Length (force balance)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvFBTransMaxLength
                    ' Two long labels resolve to prmJctCheckVlvEstVelMinVelocityToOpen; they
                    ' differ in wording, not just case, so both entries are needed.
                    Case "Min. Velocity To Fully Open (Estimated Fluid Velocity, Non-Dimensional)", "Min. Velocity Required To Fully Open (Vo) (estimated fluid velocity)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvEstVelMinVelocityToOpen
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    ' Three alternatives resolve to prmJctCheckVlvCustomVelPressureToOpen,
                    ' including a "Delta" form with lower-case "user specified".
                    Case "Pressure/Head To Reopen (User Specified Fluid Velocity)", "Pressure/Head To Reopen", "Delta Pressure/Head To Reopen (user specified)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvCustomVelPressureToOpen
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    ' This spring case and the two after it each pair a title-case label with a
                    ' form that differs only in case. Under Option Compare Text each pair behaves
                    ' as one label.
                    Case "Spring Constant (Force Balance)", "Spring Constant (force balance)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvFBSpringConst
                    Case "Spring Force With Valve Closed (Force Balance, Translating)", "Spring Force With Valve Closed (force balance, translating)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvFBTransSpringForce
                    Case "Spring Torque With Valve Closed (Force Balance, Swing)", "Spring Torque With Valve Closed (force balance, swing)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvFBSwingSpringTorque
                    ' The short weight label and the submerged weight label both resolve to
                    ' prmJctCheckVlvFBWeight.
                    Case "Weight (Force Balance)", "Disk/Plug Submerged Weight (force balance)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvFBWeight
                    ' Xt Value and Xt When Full Open resolve to the check valve Xt identifier
                    ' here. CONTROL_VALVE, RELIEF_VALVE and VALVE accept only the bare "Xt Value".
                    Case "Xt Value", "Xt When Full Open"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCheckVlvXt
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Control valve labels: the common set plus the control setting, the full open loss
            ' and Xt.
            Case GlobalDeclarations.JunctionTypeEnum.CONTROL_VALVE
                Select Case LocalString
                    ' Control Setting and Setpoint are alternatives for prmJctCtrlValveSetting.
                    Case "Control Setting", "Setpoint"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCtrlValveSetting
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    ' Full Open Loss and Loss When Fully Open both resolve to
                    ' prmJctCtrlValveFullOpenLoss; this branch has no bare "Loss Value" case.
                    Case "Full Open Loss", "Loss When Fully Open"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCtrlValveFullOpenLoss
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    ' Xt Value resolves to the control valve identifier here. The same label under
                    ' RELIEF_VALVE and VALVE returns each type's own Xt identifier.
                    Case "Xt Value"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCtrlValveXt
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Dead end accepts only six labels. Design Factor, Outlet Elevation and Special
            ' Condition are absent, so for example "Outlet Elevation" given for a dead end sets
            ' chngerrInvalidParamID.
            Case GlobalDeclarations.JunctionTypeEnum.DEAD_END
                Select Case LocalString
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    ' A dead end reaches this point for every label except the six listed above.
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Elbow labels: the common set plus CdA and the loss value.
            Case GlobalDeclarations.JunctionTypeEnum.ELBOW
                Select Case LocalString
                    ' This branch spells the CdA label with a capital F. Text comparison makes it
                    ' match the lower-case spelling used under AREA_CHANGE as well.
                    Case "CdA (For sonic choking)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctElbowCdA
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    ' Loss Value and User Specified K resolve to prmJctElbowLossValue.
                    Case "Loss Value", "User Specified K"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctElbowLossValue
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Flow known labels: the common set plus the assigned flow and its temperature.
            Case GlobalDeclarations.JunctionTypeEnum.FLOW_KNOWN
                Select Case LocalString
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    ' Flow Setting and Flow Rate are alternatives for prmJctFlowKnownFlowSet.
                    Case "Flow Setting", "Flow Rate"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctFlowKnownFlowSet
                    ' The bare label "Temperature" resolves to the flow known temperature here.
                    ' Under PRESSURE_KNOWN it resolves to prmJctPresKnownTemp, and under TANK to
                    ' prmJctTankTemp. "Temperature (Static)" is a separate whole-string
                    ' alternative.
                    Case "Flow Temperature", "Temperature", "Temperature (Static)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctFlowKnownFlowTemp
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Gas accumulator labels. "Junction Elevation" is accepted as another spelling of
            ' Elevation. There is no Inlet Elevation, Outlet Elevation or Initial Guess
            ' Temperature case.
            Case GlobalDeclarations.JunctionTypeEnum.GAS_ACCUMULATOR
                Select Case LocalString
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    ' Elevation and Junction Elevation both resolve to prmPipeDesignFctAddLoss;
                    ' the longer form is accepted only in this branch.
                    Case "Elevation", "Junction Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Initial Gas Volume"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGasAccInitialGas
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Polytropic Constant In Transient"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGasAccPolyConst
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    ' The tank geometry labels that follow each have one spelling and their own
                    ' identifier, so volume, height, length and diameter are never merged.
                    Case "Tank Volume"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGasAccTankVolume
                    Case "Tank Height"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGasAccTankHeight
                    Case "Tank Length"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGasAccTankLength
                    Case "Tank Diameter"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGasAccTankDiameter
                    ' Maximum and Minimum Gas Volume are separate whole labels, so neither matches
                    ' the other or "Initial Gas Volume".
                    Case "Maximum Gas Volume"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGasAccTankMaxGasVolume
                    Case "Minimum Gas Volume"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGasAccTankMinGasVolume
                    ' The three precharge labels differ only in their last word; whole-string
                    ' matching keeps pressure, volume and temperature apart.
                    Case "Precharge Gas Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGasAccTankPrechargePress
                    Case "Precharge Gas Volume"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGasAccTankPrechargeVol
                    Case "Precharge Gas Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGasAccTankPrechargeTemp
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' General component labels: the common set plus CdA and the loss value.
            Case GlobalDeclarations.JunctionTypeEnum.GENCOMP
                Select Case LocalString
                    Case "CdA (For sonic choking)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGenCompCdA
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    ' Loss Value and K Factor resolve to prmJctGenCompLossValue. HEAT_EXCH and
                    ' SCREEN_LOSS pair the same two labels with their own identifiers.
                    Case "Loss Value", "K Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctGenCompLossValue
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Heat exchanger labels. Two pairs of design factor labels lead to different
            ' identifiers, and five secondary side properties each have a short and a long label.
            Case GlobalDeclarations.JunctionTypeEnum.HEAT_EXCH
                Select Case LocalString
                    ' Controlled Temperature and Controlled Outlet Temperature both resolve to
                    ' prmJctHEXControlTemp.
                    Case "Controlled Temperature", "Controlled Outlet Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctHEXControlTemp
                    ' Design Factor and "Design Factor - Friction Loss" resolve to the shared
                    ' prmPipeDesignFct. The heat transfer design factor two cases below resolves
                    ' instead to the exchanger-specific prmJctHEXDesignFctHT.
                    Case "Design Factor", "Design Factor - Friction Loss"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    ' Heat Rate and Heat Flow Into System both resolve to prmJctHEXHeatRate.
                    Case "Heat Rate", "Heat Flow Into System"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctHEXHeatRate
                    ' Both heat transfer design factor spellings resolve to prmJctHEXDesignFctHT.
                    ' Outlet Elevation, further down, resolves to prmPipeDesignFctHT, a different
                    ' identifier despite the similar name.
                    Case "Heat Transfer Design Factor", "Design Factor - Heat Transfer"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctHEXDesignFctHT
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    ' Loss Value and K Factor resolve to prmJctHEXLossValue.
                    Case "Loss Value", "K Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctHEXLossValue
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    ' Secondary Area and Heat Transfer Area both resolve to prmJctHEXHTArea.
                    Case "Secondary Area", "Heat Transfer Area"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctHEXHTArea
                    ' Secondary Convection Coefficient and Overall Heat Transfer Coefficient both
                    ' resolve to prmJctHEXOverallHTCoef.
                    Case "Secondary Convection Coefficient", "Overall Heat Transfer Coefficient"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctHEXOverallHTCoef
                    ' Each of these secondary fluid cases pairs a short label with a longer
                    ' "Secondary Fluid" label for the same identifier.
                    Case "Secondary Flow", "Secondary Fluid Flow Rate"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctHEXSecFlow
                    Case "Secondary Specific Heat", "Secondary Fluid Specific Heat"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctHEXSecSpecHeat
                    Case "Secondary Temperature", "Secondary Fluid Inlet Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctHEXSecTemp
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Jet pump labels. Every case in this branch returns an identifier that other junction
            ' types also use, and no jet-pump-specific identifier is returned.
            Case GlobalDeclarations.JunctionTypeEnum.JET_PUMP
                Select Case LocalString
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Liquid accumulator labels: Elasticity and Initial Volume plus some of the common
            ' labels. Design Factor, Inlet Elevation, Outlet Elevation and Initial Guess
            ' Temperature are rejected.
            Case GlobalDeclarations.JunctionTypeEnum.LIQUID_ACCUMULATOR
                Select Case LocalString
                    Case "Elasticity"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctLiquidAccElasticity
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    ' "Initial Volume" must match whole, so "Initial Gas Volume", which
                    ' GAS_ACCUMULATOR accepts, does not match here.
                    Case "Initial Volume"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctLiquidAccInitialVolume
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Orifice labels: the common set plus area, CdA, exit conditions and the loss value.
            Case GlobalDeclarations.JunctionTypeEnum.ORIFICE
                Select Case LocalString
                    ' "Area/Diameter" is one literal label that resolves to
                    ' prmJctOrificeAreaOrDiameter; "Area" or "Diameter" alone is not accepted.
                    Case "Area/Diameter"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctOrificeAreaOrDiameter
                    Case "CdA (For sonic choking)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctOrificeCdA
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    ' Exit Pressure and Exit Temperature resolve to the orifice back pressure and
                    ' back temperature identifiers. VALVE uses the same labels for its own back
                    ' identifiers.
                    Case "Exit Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctOrificeBackPres
                    Case "Exit Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctOrificeBackTemp
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Loss Value"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctOrificeLossValue
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Pressure known labels: the common set plus CdA, the pressure setting and the
            ' temperature.
            Case GlobalDeclarations.JunctionTypeEnum.PRESSURE_KNOWN
                Select Case LocalString
                    ' Only the bare label "CdA" is accepted here. "CdA (For sonic choking)", which
                    ' other types accept, does not match and lands in Case Else.
                    Case "CdA"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPresKnownCdA
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    ' Pressure Setting and the bare "Pressure" resolve to
                    ' prmJctPresKnownPressureSet. Under TANK the bare "Pressure" resolves to the
                    ' tank surface pressure instead.
                    Case "Pressure Setting", "Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPresKnownPressureSet
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    ' Temperature has no alternative spelling here, unlike FLOW_KNOWN and TANK,
                    ' which also accept longer forms.
                    Case "Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPresKnownTemp
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Pump labels. This branch covers assigned flow, control point, the integral check
            ' valve, impeller trim, positive displacement settings, speeds and submerged suction
            ' conditions.
            Case GlobalDeclarations.JunctionTypeEnum.PUMP
                Select Case LocalString
                    ' Three alternatives resolve to prmJctPumpFlow, including a positive
                    ' displacement form whose parenthesised part must match exactly.
                    Case "Assigned Flow", "Steady/Average Flow Rate (positive displacement)", "Fixed Flow Rate"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpFlow
                    ' Control Point and Control Setpoint both resolve to prmJctPumpControlPoint.
                    Case "Control Point", "Control Setpoint"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpControlPoint
                    ' The integral check valve label and the combined check valve label both
                    ' resolve to prmJctPumpChkVlvDeltaHeadReopen.
                    Case "Delta Head To Re-Open (Integral Check Valve)", "Delta Pressure To Re-Open Combined Check Valve"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpChkVlvDeltaHeadReopen
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    ' Both forward close velocity labels resolve to prmJctPumpChkVlvVelToClose.
                    Case "Forward Close Velocity (Integral Check Valve)", "Forward Velocity To Close Combined Check Valve"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpChkVlvVelToClose
                    Case "Impeller Ratio Percentage (Trimmed Impeller)", "Trimmed Impeller Ratio As Percent"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpImpellerRatioPct
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    ' The Periodic form and the lower-case positive displacement form both resolve
                    ' to prmJctPumpPDNumHeads; the operating speed pair two cases below follows
                    ' the same pattern.
                    Case "Number Of Heads (Positive Displacement, Periodic)", "Number Of Heads (positive displacement)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpPDNumHeads
                    Case "Nominal Efficiency"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpNominalEff
                    Case "Operating Speed (Positive Displacement, Periodic)", "Operating Speed (positive displacement)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpPDOperatingSpeed
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    ' "Pump Speed (%)", "Fixed Speed (%)" and the separate "Speed (%)" case below
                    ' all resolve to prmJctPumpSpeed. Whole-string matching means "Speed (%)" does
                    ' not match the longer labels, so it needs its own entry. "Rated Speed (rpm)"
                    ' resolves to the different prmJctPumpSpeedRPM.
                    Case "Pump Speed (%)", "Fixed Speed (%)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpSpeed
                    Case "Rated Speed (rpm)", "Rated Pump Speed (rpm)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpSpeedRPM
                    Case "Speed (%)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpSpeed
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    ' The submerged suction cases that follow each have their own identifier; only
                    ' the suction pressure has two spellings.
                    Case "Suction Pressure (Submerged)", "Submerged Suction Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpSubmergedSuctionPress
                    Case "Liquid Surface Pressure/HGL"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpSurfacePressureHGL
                    Case "Liquid Depth"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpLiquidDepth
                    ' This label resolves to prmJctPumpSuctionTeperature; the identifier is used
                    ' with that spelling.
                    Case "Submerged Suction Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpSuctionTeperature
                    ' Polytropic Constant resolves to the pump identifier here. GAS_ACCUMULATOR
                    ' accepts only the longer "Polytropic Constant In Transient", and this shorter
                    ' label does not match it.
                    Case "Polytropic Constant"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctPumpPolyConst
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Relief valve labels: the common set plus back, blowdown, set, over and remote
            ' pressures, exit temperature, CdA, loss and Xt.
            Case GlobalDeclarations.JunctionTypeEnum.RELIEF_VALVE
                Select Case LocalString
                    ' Three alternatives resolve to prmJctReliefVlvBackPres. "Exit Pressure" here
                    ' is a relief valve identifier, not the orifice, spray or valve one.
                    Case "Back Pressure", "Exit Pressure", "Exit Head/Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctReliefVlvBackPres
                    Case "Blowdown Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctReliefVlvBlowdownPres
                    Case "CdA (For sonic choking)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctReliefVlvCdA
                    ' Cracking Pressure and Set Pressure both resolve to prmJctReliefVlvSetPres.
                    Case "Cracking Pressure", "Set Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctReliefVlvSetPres
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Exit Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctReliefVlvExitTemp
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Loss Value"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctReliefVlvLossValue
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Overpressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctReliefVlvOverPres
                    ' Remote High Pressure and the bare Remote Pressure both resolve to
                    ' prmJctReliefVlvRemoteHighPres, while Remote Low Pressure has its own case.
                    Case "Remote High Pressure", "Remote Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctReliefVlvRemoteHighPres
                    Case "Remote Low Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctReliefVlvRemoteLowPres
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case "Xt Value"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctReliefVlvXt
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Screen loss labels: the common set plus CdA and the loss value.
            Case GlobalDeclarations.JunctionTypeEnum.SCREEN_LOSS
                Select Case LocalString
                    Case "CdA (For sonic choking)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctScreenCdA
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    ' Loss Value and K Factor resolve to prmJctScreenLossValue.
                    Case "Loss Value", "K Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctScreenLossValue
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Separator labels. Every case returns an identifier that other junction types also
            ' use.
            Case GlobalDeclarations.JunctionTypeEnum.SEPARATOR_JCT
                Select Case LocalString
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Spray labels: the common set plus CdA, exit conditions, flow area, discharge
            ' coefficient and hole count.
            Case GlobalDeclarations.JunctionTypeEnum.SPRAY
                Select Case LocalString
                    Case "CdA (For sonic choking)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctSprayCdA
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    ' Exit Pressure and Exit Temperature resolve to the spray exit identifiers.
                    Case "Exit Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctSprayExitPres
                    Case "Exit Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctSprayExitTemp
                    ' Flow Area and Discharge Flow Area resolve to prmJctSprayFlowArea. VENTURI
                    ' accepts only the bare "Flow Area", for its own identifier.
                    Case "Flow Area", "Discharge Flow Area"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctSprayFlowArea
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    ' "Cd (Discharge Coefficient)" is accepted as an alternative to Loss Value and
                    ' resolves to the same prmJctSprayLossValue.
                    Case "Loss Value", "Cd (Discharge Coefficient)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctSprayLossValue
                    ' Number Of Holes has one spelling and resolves to prmJctSprayNumHoles.
                    Case "Number Of Holes"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctSprayNumHoles
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Surge tank has one of the shortest lists. Elevation, Design Factor, Inlet Elevation,
            ' Outlet Elevation and Initial Guess Temperature all land in Case Else.
            Case GlobalDeclarations.JunctionTypeEnum.SURGE_TANK
                Select Case LocalString
                    ' Cross-Sectional Area resolves to prmJctSurgeTankContArea here, but to
                    ' prmJctTankArea under TANK.
                    Case "Cross-Section Area (constant)", "Cross-Sectional Area"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctSurgeTankContArea
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    ' Surface Pressure resolves to the surge tank identifier here. TANK and WEIR
                    ' map the same label to their own identifiers.
                    Case "Surface Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctSurgeTankSurfacePres
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Tank labels. This branch has no Initial Guess Pressure, Initial Guess Temperature or
            ' Outlet Elevation case, so those labels are rejected for a tank.
            Case GlobalDeclarations.JunctionTypeEnum.TANK
                Select Case LocalString
                    ' Bottom Elevation and Tank Bottom Elevation both resolve to
                    ' prmJctTankBottomElev, separately from the generic Elevation below.
                    Case "Bottom Elevation", "Tank Bottom Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctTankBottomElev
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    ' Surface Elevation and Surface Elevation Type are separate whole strings, so
                    ' the Type label never matches this case and reaches prmJctTankLiqSurfType
                    ' instead.
                    Case "Surface Elevation", "Liquid Surface Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctTankLiqSurfElev
                    Case "Surface Elevation Type"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctTankLiqSurfType
                    ' Three alternatives resolve to prmJctTankSurfPres, including the bare
                    ' "Pressure".
                    Case "Surface Pressure", "Pressure", "Liquid Surface Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctTankSurfPres
                    Case "Tank Area", "Cross-Sectional Area"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctTankArea
                    ' Temperature and Liquid Temperature resolve to prmJctTankTemp.
                    Case "Temperature", "Liquid Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctTankTemp
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Tee and wye labels. Special Condition is absent here, so it sets
            ' chngerrInvalidParamID for this type.
            Case GlobalDeclarations.JunctionTypeEnum.TEE_AND_WYE
                Select Case LocalString
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Three-way valve labels. Elevation is listed after the initial guesses; since no two
            ' labels in a branch overlap, case order does not change the result. Inlet Elevation
            ' has no case here.
            Case GlobalDeclarations.JunctionTypeEnum.THREE_WAY_VALVE
                Select Case LocalString
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    ' Open Percentage and Actual Percent Open resolve to
                    ' prmJctThreeWayValveOpenPercentage. VALVE accepts only "Open Percentage".
                    Case "Open Percentage", "Actual Percent Open"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctThreeWayValveOpenPercentage
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Turbine labels. The generic Elevation and Initial Guess Temperature are absent, so
            ' only Inlet Elevation and Outlet Elevation set elevations for this type.
            Case GlobalDeclarations.JunctionTypeEnum.TURBINE
                Select Case LocalString
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Valve labels: the common set plus CdA, exit conditions, loss, open percentage,
            ' restricted area and Xt.
            Case GlobalDeclarations.JunctionTypeEnum.VALVE
                Select Case LocalString
                    Case "CdA (For sonic choking)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctVlvCdA
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    ' Exit Pressure and Exit Temperature resolve to the valve back pressure and
                    ' back temperature identifiers.
                    Case "Exit Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctVlvBackPres
                    Case "Exit Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctVlvBackTemp
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Loss Value"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctVlvLossValue
                    Case "Open Percentage"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctVlvOpenPercentage
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    ' Restricted Area and Restricted Flow Area both resolve to
                    ' prmJctVlvRestrictArea.
                    Case "Restricted Area", "Restricted Flow Area"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctVlvRestrictArea
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case "Xt Value"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctVlvXt
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Venturi labels: the common set plus CdA, flow area and the loss value.
            Case GlobalDeclarations.JunctionTypeEnum.VENTURI
                Select Case LocalString
                    Case "CdA (For sonic choking)"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctVenturiCdA
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    ' Flow Area resolves to prmJctVenturiFlowArea. The same label under SPRAY
                    ' resolves to prmJctSprayFlowArea.
                    Case "Flow Area"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctVenturiFlowArea
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Loss Value"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctVenturiLossValue
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Volume balance labels. Every case returns an identifier that other junction types
            ' also use.
            Case GlobalDeclarations.JunctionTypeEnum.VOLUME_BALANCE
                Select Case LocalString
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    Case "Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


            ' Weir labels. The generic Elevation is absent, so it is rejected, while Inlet
            ' Elevation and Outlet Elevation are accepted. Upstream and downstream geometry each
            ' have their own identifiers.
            Case GlobalDeclarations.JunctionTypeEnum.WEIR
                Select Case LocalString
                    Case "Channel Width"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctWeirChannelWidth
                    Case "Design Factor"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFct
                    ' The downstream geometry cases that follow are distinct from the upstream
                    ' ones below because the whole label must match.
                    Case "Downstream Bottom Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctWeirDownstreamBottomElev
                    Case "Downstream Cross-Sectional Area"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctWeirDownstreamArea
                    Case "Downstream Weir Height"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctWeirDownstreamWeirHeight
                    Case "Initial Guess Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                    Case "Initial Guess Temperature"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                    Case "Inlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctAddLoss
                    Case "Junction Name"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeName
                    ' Notch Width and "Notch Width/Angle" both resolve to prmJctWeirNotchWidth;
                    ' the slash is literal label text.
                    Case "Notch Width", "Notch Width/Angle"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctWeirNotchWidth
                    Case "Outlet Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeDesignFctHT
                    Case "Sizing/Cost Setting"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeOptLevel
                    Case "Special Condition"
                        GetExcelParamForJctType = ChangeParamsEnum.prmPipeSpecialCond
                    ' Surface Pressure resolves to the weir identifier here, not to the tank or
                    ' surge tank ones.
                    Case "Surface Pressure"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctWeirSurfacePres
                    Case "Upstream Bottom Elevation"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctWeirUpstreamBottomElev
                    Case "Upstream Cross-Sectional Area"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctWeirUpstreamArea
                    ' Upstream Weir Height and the bare Weir Height resolve to
                    ' prmJctWeirUpstreamWeirHeight. The downstream height accepts only its full
                    ' label.
                    Case "Upstream Weir Height", "Weir Height"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctWeirUpstreamWeirHeight
                    ' Weir Type has one spelling and resolves to prmJctWeirType.
                    Case "Weir Type"
                        GetExcelParamForJctType = ChangeParamsEnum.prmJctWeirType
                    ' For example, "Elevation" given for a weir reaches this point and sets
                    ' chngerrInvalidParamID, although most other junction types accept it.
                    Case Else
                        ErrorFlag = ChangeObjErrorEnum.chngerrInvalidParamID
                        Exit Function
                End Select


        End Select

    End Function
#End Region
End Module
