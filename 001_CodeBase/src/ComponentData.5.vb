Imports DevExpress.XtraEditors

Partial Module ComponentData
    
#Region "Helper Routines"

    ''' <summary>
    ''' Returns the display label for a changeable parameter, given the object type (junction or
    ''' pipe) and the parameter ID. The same ParamID can have different labels for the two object
    ''' types, so callers must always pass both. Both arguments are declared ByRef, but this
    ''' function only reads them.
    ''' </summary>
    Friend Function GetChangeParamText(ByRef ObjType As objtypesEnum, ByRef ParamID As ChangeParamsEnum) As String
        ' When EXE_Mode is set, any runtime error is skipped and execution moves on to the next
        ' statement. The function then returns whatever label was assigned before the error, or
        ' Nothing if none was. When EXE_Mode is not set, errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        ' There is no Case Else here. Any object type other than junction or pipe assigns nothing,
        ' so the function returns Nothing rather than a warning text. Callers that show the result
        ' directly need to handle that.
        Select Case ObjType
            Case objtypesEnum.objtypeJct
                Select Case ParamID
                    ' For junctions, several prmPipe* values are reused with junction meanings.
                    ' This one is labelled "Elevation" here but means the fittings and losses
                    ' design factor in the pipe block below. Changing a label on one side must not
                    ' be copied to the other.
                    Case ChangeParamsEnum.prmPipeDesignFctAddLoss
                        GetChangeParamText = "Elevation"
                    ' For junctions, the pipe heat-transfer design factor ID is shown as "Outlet
                    ' Elevation".
                    Case ChangeParamsEnum.prmPipeDesignFctHT
                        GetChangeParamText = "Outlet Elevation"
                    Case ChangeParamsEnum.prmPipeDesignFct
                        GetChangeParamText = "Design Factor"
                    Case ChangeParamsEnum.prmPipeSpecialCond
                        GetChangeParamText = "Special Conditions"
                    Case ChangeParamsEnum.prmPipeOptLevel
                        ' The label comes from global state at call time and is not cached. The
                        ' same parameter reads "Sizing Setting" while automated sizing is used
                        ' anywhere, and "Cost Setting" otherwise. Text shown earlier can go stale
                        ' if that state changes.
                        If IsAutomatedSizingUsedAny() Then
                            GetChangeParamText = "Sizing Setting"
                        Else
                            GetChangeParamText = "Cost Setting"
                        End If
                    Case ChangeParamsEnum.prmPipeName
                        GetChangeParamText = "Junction Name"
                    ' For junctions, the flow-rate initial-guess ID is labelled as a pressure
                    ' guess. The pipe block uses the same ID for "Initial Flow Guess".
                    Case ChangeParamsEnum.prmPipeInitialGuessFlowrate
                        GetChangeParamText = "Pressure Initial Guess"
                    Case ChangeParamsEnum.prmJctCommInitialGuessTemperature
                        GetChangeParamText = "Temperature Initial Guess"
                    Case ChangeParamsEnum.prmJctAirValveType
                        GetChangeParamText = "Valve Type"
                    Case ChangeParamsEnum.prmJctAirValveOrificeCdAInflow
                        GetChangeParamText = "Full Open Orifice CdA Inflow"
                    Case ChangeParamsEnum.prmJctAirValveOrificeCdAOutflow
                        GetChangeParamText = "Full Open Orifice CdA Outlow"
                    Case ChangeParamsEnum.prmJctAirValveOrificeCdAIntermediate
                        GetChangeParamText = "Full Open Orifice CdA Intermediate"
                    Case ChangeParamsEnum.prmJctAirValveGasPressure
                        GetChangeParamText = "Gas External Pressure"
                    Case ChangeParamsEnum.prmJctAirValveGasTemperature
                        GetChangeParamText = "Gas Temperature"
                    Case ChangeParamsEnum.prmJctAirValveInitialGasMass
                        GetChangeParamText = "Initial Gas Mass"
                    Case ChangeParamsEnum.prmJctAirValveCrackPressure
                        GetChangeParamText = "Inlet Cracking Pressure"
                    Case ChangeParamsEnum.prmJctAirValveTrigger
                        GetChangeParamText = "Intermediate Orifice Activation Value"
                    ' Several components share identical labels, such as "User Specified K", "CdA
                    ' (for sonic choking)", "K Factor" and "Exit Pressure". A label therefore
                    ' cannot be mapped back to a single ParamID.
                    Case ChangeParamsEnum.prmJctAChangeLossValue
                        GetChangeParamText = "User Specified K"
                    Case ChangeParamsEnum.prmJctAChangeCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctBranchImposedFlow
                        GetChangeParamText = "Source/Sink Flow Rate"
                    Case ChangeParamsEnum.prmJctBranchImposedTemp
                        GetChangeParamText = "Source/Sink Temperature/Enthalpy"
                    Case ChangeParamsEnum.prmJctCheckVlvLossValue
                        GetChangeParamText = "Full Open Loss Value"
                    Case ChangeParamsEnum.prmJctCheckVlvFBArea
                        GetChangeParamText = "Disk/Plug Area"
                    Case ChangeParamsEnum.prmJctCheckVlvEstVelDecelerationInterval
                        GetChangeParamText = "Deceleration Calculation Interval"
                    Case ChangeParamsEnum.prmJctCheckVlvFBSwingDistanceToCG
                        GetChangeParamText = "Distance to CG"
                    Case ChangeParamsEnum.prmJctCheckVlvCustomVelForwardCloseVelocity
                        GetChangeParamText = "Forward Velocity to Close Valve"
                    Case ChangeParamsEnum.prmJctCheckVlvFBSwingInertia
                        GetChangeParamText = "Disk Inertia"
                    Case ChangeParamsEnum.prmJctCheckVlvFBTransMaxLength
                        GetChangeParamText = "Plug Max Travel Length"
                    Case ChangeParamsEnum.prmJctCheckVlvEstVelMinVelocityToOpen
                        GetChangeParamText = "Min. Velocity Required to Fully Open Valve (Vo)"
                    Case ChangeParamsEnum.prmJctCheckVlvCustomVelPressureToOpen
                        GetChangeParamText = "Delta Pressure/Head to Reopen"
                    Case ChangeParamsEnum.prmJctCheckVlvFBSpringConst
                        GetChangeParamText = "Spring Constant"
                    Case ChangeParamsEnum.prmJctCheckVlvFBTransSpringForce
                        GetChangeParamText = "Spring Force with Valve Closed"
                    Case ChangeParamsEnum.prmJctCheckVlvFBSwingSpringTorque
                        GetChangeParamText = "Spring Torque with Valve Closed"
                    Case ChangeParamsEnum.prmJctCheckVlvFBWeight
                        GetChangeParamText = "Disk/Plug Submerged Weight"
                    Case ChangeParamsEnum.prmJctCheckVlvXt
                        GetChangeParamText = "Xt Value"
                    Case ChangeParamsEnum.prmJctCheckVlvCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctCtrlValveSetting
                        GetChangeParamText = "Setpoint"
                    Case ChangeParamsEnum.prmJctCtrlValveFullOpenLoss
                        GetChangeParamText = "Loss When Fully Open"
                    Case ChangeParamsEnum.prmJctCtrlValveXt
                        GetChangeParamText = "Xt When Full Open"
                    Case ChangeParamsEnum.prmJctElbowLossValue
                        GetChangeParamText = "User Specified K"
                    Case ChangeParamsEnum.prmJctElbowCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctFlowKnownFlowSet
                        GetChangeParamText = "Flow Rate"
                    Case ChangeParamsEnum.prmJctFlowKnownFlowTemp
                        GetChangeParamText = "Static Temperature"
                    Case ChangeParamsEnum.prmJctGasAccInitialGas
                        GetChangeParamText = "Initial Gas Volume"
                    Case ChangeParamsEnum.prmJctGasAccPolyConst
                        GetChangeParamText = "Polytropic Constant in Transient"
                    Case ChangeParamsEnum.prmJctGasAccTankVolume
                        GetChangeParamText = "Tank Volume"
                    Case ChangeParamsEnum.prmJctGasAccTankHeight
                        GetChangeParamText = "Tank Height"
                    Case ChangeParamsEnum.prmJctGasAccTankLength
                        GetChangeParamText = "Tank Length"
                    Case ChangeParamsEnum.prmJctGasAccTankDiameter
                        GetChangeParamText = "Tank Diameter"
                    Case ChangeParamsEnum.prmJctGasAccTankMaxGasVolume
                        GetChangeParamText = "Maximum Gas Volume"
                    Case ChangeParamsEnum.prmJctGasAccTankMinGasVolume
                        GetChangeParamText = "Minimum Gas Volume"
                    Case ChangeParamsEnum.prmJctGasAccTankPrechargePress
                        GetChangeParamText = "Precharge Gas Pressure"
                    Case ChangeParamsEnum.prmJctGasAccTankPrechargeVol
                        GetChangeParamText = "Precharge Gas Volume"
                    Case ChangeParamsEnum.prmJctGasAccTankPrechargeTemp
                        GetChangeParamText = "Precharge Gas Temperature"
                    Case ChangeParamsEnum.prmJctGenCompLossValue
                        GetChangeParamText = "K Factor"
                    Case ChangeParamsEnum.prmJctGenCompCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctHEXLossValue
                        GetChangeParamText = "K Factor"
                    Case ChangeParamsEnum.prmJctHEXHeatRate
                        GetChangeParamText = "Heat Rate Into System"
                    Case ChangeParamsEnum.prmJctHEXControlTemp
                        GetChangeParamText = "Controlled Outlet Temperature"
                    Case ChangeParamsEnum.prmJctHEXSecFlow
                        GetChangeParamText = "Secondary Fluid Flow Rate"
                    Case ChangeParamsEnum.prmJctHEXSecTemp
                        GetChangeParamText = "Secondary Fluid Inlet Temperature"
                    Case ChangeParamsEnum.prmJctHEXSecSpecHeat
                        GetChangeParamText = "Secondary Fluid Specific Heat"
                    Case ChangeParamsEnum.prmJctHEXOverallHTCoef
                        GetChangeParamText = "Overall Heat Transfer Coefficient"
                    Case ChangeParamsEnum.prmJctHEXHTArea
                        GetChangeParamText = "Heat Transfer Area"
                    Case ChangeParamsEnum.prmJctHEXDesignFctHT
                        GetChangeParamText = "Design Factor - Heat Transfer"
                    Case ChangeParamsEnum.prmJctLiquidAccInitialVolume
                        GetChangeParamText = "Initial Volume"
                    Case ChangeParamsEnum.prmJctLiquidAccElasticity
                        GetChangeParamText = "Elasticity"
                    Case ChangeParamsEnum.prmJctOrificeLossValue
                        GetChangeParamText = "Loss Value"
                    Case ChangeParamsEnum.prmJctOrificeBackPres
                        GetChangeParamText = "Exit Pressure"
                    Case ChangeParamsEnum.prmJctOrificeBackTemp
                        GetChangeParamText = "Exit Temperature"
                    Case ChangeParamsEnum.prmJctOrificeAreaOrDiameter
                        GetChangeParamText = "Area/Diamerter"
                    Case ChangeParamsEnum.prmJctOrificeCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctPresKnownPressureSet
                        GetChangeParamText = "Pressure Setting"
                    Case ChangeParamsEnum.prmJctPresKnownTemp
                        GetChangeParamText = "Temperature"
                    Case ChangeParamsEnum.prmJctPresKnownCdA
                        GetChangeParamText = "CdA"
                    ' prmJctPumpSpeed is a percentage and prmJctPumpSpeedRPM is a rated speed in
                    ' rpm. The units in the two labels are the only thing telling them apart on
                    ' screen.
                    Case ChangeParamsEnum.prmJctPumpSpeed
                        GetChangeParamText = "Fixed Speed (%)"
                    Case ChangeParamsEnum.prmJctPumpFlow
                        GetChangeParamText = "Fixed Flow Rate"
                    Case ChangeParamsEnum.prmJctPumpControlPoint
                        GetChangeParamText = "Control Setpoint"
                    Case ChangeParamsEnum.prmJctPumpSpeedRPM
                        GetChangeParamText = "Rated Pump Speed (rpm)"
                    Case ChangeParamsEnum.prmJctPumpChkVlvVelToClose
                        GetChangeParamText = "Forward Velocity to Close Combined Check Valve"
                    Case ChangeParamsEnum.prmJctPumpChkVlvDeltaHeadReopen
                        GetChangeParamText = "Delta Pressure to Re-Open Combined Check Valve"
                    Case ChangeParamsEnum.prmJctPumpSubmergedSuctionPress
                        GetChangeParamText = "Submerged Suction Pressure"
                    Case ChangeParamsEnum.prmJctPumpImpellerRatioPct
                        GetChangeParamText = "Trimmed Impeller Ratio as Percent"
                    Case ChangeParamsEnum.prmJctPumpPDNumHeads
                        GetChangeParamText = "Number of Heads"
                    Case ChangeParamsEnum.prmJctPumpPDOperatingSpeed
                        GetChangeParamText = "Operating Speed"
                    Case ChangeParamsEnum.prmJctPumpNominalEff
                        GetChangeParamText = "Nominal Efficiency"
                    Case ChangeParamsEnum.prmJctPumpSurfacePressureHGL
                        GetChangeParamText = "Liquid Surface Pressure/HGL"
                    Case ChangeParamsEnum.prmJctPumpLiquidDepth
                        GetChangeParamText = "Liquid Depth"
                    Case ChangeParamsEnum.prmJctPumpSuctionTeperature
                        GetChangeParamText = "Submerged Suction Temperature"
                    Case ChangeParamsEnum.prmJctPumpPolyConst
                        GetChangeParamText = "Polytropic Constant"
                    Case ChangeParamsEnum.prmJctReliefVlvLossValue
                        GetChangeParamText = "Loss Value"
                    Case ChangeParamsEnum.prmJctReliefVlvSetPres
                        GetChangeParamText = "Set Pressure"
                    Case ChangeParamsEnum.prmJctReliefVlvBackPres
                        GetChangeParamText = "Exit Pressure"
                    Case ChangeParamsEnum.prmJctReliefVlvExitTemp
                        GetChangeParamText = "Exit Temperature"
                    Case ChangeParamsEnum.prmJctReliefVlvXt
                        GetChangeParamText = "Xt Value"
                    Case ChangeParamsEnum.prmJctReliefVlvCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctReliefVlvBlowdownPres
                        GetChangeParamText = "Blowdown Pressure"
                    Case ChangeParamsEnum.prmJctReliefVlvOverPres
                        GetChangeParamText = "Overpressure"
                    Case ChangeParamsEnum.prmJctReliefVlvRemoteHighPres
                        GetChangeParamText = "Remote Pressure"
                    Case ChangeParamsEnum.prmJctReliefVlvRemoteLowPres
                        GetChangeParamText = "Remote Low Pressure"
                    Case ChangeParamsEnum.prmJctScreenLossValue
                        GetChangeParamText = "K Factor"
                    Case ChangeParamsEnum.prmJctScreenCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctSprayLossValue
                        GetChangeParamText = "Cd (Discharge Coefficient)"
                    Case ChangeParamsEnum.prmJctSprayFlowArea
                        GetChangeParamText = "Discharge Flow Area"
                    Case ChangeParamsEnum.prmJctSprayNumHoles
                        GetChangeParamText = "Number of Holes"
                    Case ChangeParamsEnum.prmJctSprayExitPres
                        GetChangeParamText = "Exit Pressure"
                    Case ChangeParamsEnum.prmJctSprayExitTemp
                        GetChangeParamText = "Exit Temperature"
                    Case ChangeParamsEnum.prmJctSprayCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctSurgeTankSurfacePres
                        GetChangeParamText = "Surface Pressure"
                    Case ChangeParamsEnum.prmJctSurgeTankContArea
                        GetChangeParamText = "Cross-Sectional Area"
                    Case ChangeParamsEnum.prmJctTankSurfPres
                        GetChangeParamText = "Pressure"
                    Case ChangeParamsEnum.prmJctTankTemp
                        GetChangeParamText = "Temperature"
                    ' "Elevation" is also the junction label for prmPipeDesignFctAddLoss above.
                    ' Two different junction IDs therefore display the same text.
                    Case ChangeParamsEnum.prmJctTankLiqSurfElev
                        GetChangeParamText = "Elevation"
                    Case ChangeParamsEnum.prmJctTankLiqSurfType
                        GetChangeParamText = "Elevation Type"
                    Case ChangeParamsEnum.prmJctTankBottomElev
                        GetChangeParamText = "Tank Bottom Elevation"
                    Case ChangeParamsEnum.prmJctTankArea
                        GetChangeParamText = "Cross-Sectional Area"
                    Case ChangeParamsEnum.prmJctThreeWayValveOpenPercentage
                        GetChangeParamText = "Actual Open Percentage"
                    Case ChangeParamsEnum.prmJctVlvLossValue
                        GetChangeParamText = "Loss Value"
                    Case ChangeParamsEnum.prmJctVlvRestrictArea
                        GetChangeParamText = "CdA"
                    Case ChangeParamsEnum.prmJctVlvOpenPercentage
                        GetChangeParamText = "Open Percentage"
                    Case ChangeParamsEnum.prmJctVlvBackPres
                        GetChangeParamText = "Back Pressure"
                    Case ChangeParamsEnum.prmJctVlvBackTemp
                        GetChangeParamText = "Back Temperature"
                    Case ChangeParamsEnum.prmJctVlvXt
                        GetChangeParamText = "Xt Value"
                    Case ChangeParamsEnum.prmJctVlvCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctVenturiLossValue
                        GetChangeParamText = "Loss Value"
                    Case ChangeParamsEnum.prmJctVenturiCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctVenturiFlowArea
                        GetChangeParamText = "Flow Area"
                    Case ChangeParamsEnum.prmJctWeirType
                        GetChangeParamText = "Weir Type"
                    Case ChangeParamsEnum.prmJctWeirSurfacePres
                        GetChangeParamText = "Surface Pressure"
                    Case ChangeParamsEnum.prmJctWeirNotchWidth
                        GetChangeParamText = "Notch Width/Angle"
                    Case ChangeParamsEnum.prmJctWeirChannelWidth
                        GetChangeParamText = "Channel Width"
                    Case ChangeParamsEnum.prmJctWeirUpstreamBottomElev
                        GetChangeParamText = "Upstream Area Bottom Elevation"
                    Case ChangeParamsEnum.prmJctWeirUpstreamWeirHeight
                        GetChangeParamText = "Weir Height"
                    Case ChangeParamsEnum.prmJctWeirUpstreamArea
                        GetChangeParamText = "Constant Upstream Cross-Sectional Area"
                    Case ChangeParamsEnum.prmJctWeirDownstreamBottomElev
                        GetChangeParamText = "Downstream Area Bottom Elevation"
                    Case ChangeParamsEnum.prmJctWeirDownstreamWeirHeight
                        GetChangeParamText = "Downstream Weir Height"
                    Case ChangeParamsEnum.prmJctWeirDownstreamArea
                        GetChangeParamText = "Constant Downstream Cross-Sectional Area"
                    ' Any ID not listed for junctions lands here, including pipe-only IDs such as
                    ' prmPipeMaterial or prmPipeLength. It gets a warning text instead of an empty
                    ' string, so the user can see the pairing is not supported. A new junction
                    ' parameter needs its own Case, or it will show this warning.
                    Case Else
                        GetChangeParamText = "Unknown Parameter - May be incompatible with Junction Object Type"
                End Select

            ' Pipe labels. prmPipeDesignFct, prmPipeDesignFctHT and prmPipeDesignFctAddLoss keep
            ' their design-factor meanings here, unlike in the junction block.
            Case objtypesEnum.objtypePipe
                Select Case ParamID
                    Case ChangeParamsEnum.prmPipeDesignFctAddLoss
                        GetChangeParamText = "Design Factor for Fittings & Losses"
                    Case ChangeParamsEnum.prmPipeDesignFctHT
                        GetChangeParamText = "Design Factor for Pipe Heat Transfer"
                    Case ChangeParamsEnum.prmPipeDesignFct
                        GetChangeParamText = "Design Factor for Pipe Friction"
                    Case ChangeParamsEnum.prmPipeMaterial
                        GetChangeParamText = "Pipe Material"
                    Case ChangeParamsEnum.prmPipeSpecialCond
                        GetChangeParamText = "Special Conditions"
                    Case ChangeParamsEnum.prmPipeOptLevel
                        ' Same rule as for junctions: this is decided by the global
                        ' automated-sizing state each time the function is called.
                        If IsAutomatedSizingUsedAny() Then
                            GetChangeParamText = "Sizing Setting"
                        Else
                            GetChangeParamText = "Cost Setting"
                        End If
                    Case ChangeParamsEnum.prmPipeScaleFactor
                        GetChangeParamText = "ID Reduction (Scaling)"
                    Case ChangeParamsEnum.prmPipeName
                        GetChangeParamText = "Pipe Name"
                    Case ChangeParamsEnum.prmPipeInitialGuessFlowrate
                        GetChangeParamText = "Initial Flow Guess"
                    Case ChangeParamsEnum.prmPipeLength
                        GetChangeParamText = "Length"
                    ' Setting the nominal size and stepping it both show "Nominal Size". The label
                    ' alone does not show which kind of change is applied.
                    Case ChangeParamsEnum.prmPipeNominalSizeSet, ChangeParamsEnum.prmPipeNominalSizeInc
                        GetChangeParamText = "Nominal Size"
                    Case ChangeParamsEnum.prmPipeNominalTypeSet
                        GetChangeParamText = "Nominal Material Type"
                    Case ChangeParamsEnum.prmPipeID
                        GetChangeParamText = "Pipe ID"
                    Case ChangeParamsEnum.prmPipeDuctHeight
                        GetChangeParamText = "Rectangular Duct Height"
                    Case ChangeParamsEnum.prmPipeDuctWidth
                        GetChangeParamText = "Rectangular Duct Width"
                    Case ChangeParamsEnum.prmPipeFlowArea
                        GetChangeParamText = "Noncylindrical Pipe Flow Area"
                    Case ChangeParamsEnum.prmPipeWetPerim
                        GetChangeParamText = "Noncylindrical Pipe Wetted Perimiter"
                    Case ChangeParamsEnum.prmPipeSpecifiedLoss
                        GetChangeParamText = "Additional K Factor"
                    Case ChangeParamsEnum.prmPipeRoughnessValue
                        GetChangeParamText = "Roughness value"
                    Case ChangeParamsEnum.prmPipeHeatFlux
                        GetChangeParamText = "External Heat Flux/Tracing Flux"
                    Case ChangeParamsEnum.prmPipeHeatRate
                        GetChangeParamText = "External Heat Rate"
                    Case ChangeParamsEnum.prmPipeAmbTemp
                        GetChangeParamText = "Ambient Temperature"
                    Case ChangeParamsEnum.prmPipeAmbVelocity
                        GetChangeParamText = "Ambient Fluid Velocity"
                    Case ChangeParamsEnum.prmPipeSoilTemp
                        GetChangeParamText = "Soil Surface Temperature"
                    Case ChangeParamsEnum.prmPipeBuriedDepth
                        GetChangeParamText = "Buried Pipe Depth"
                    Case ChangeParamsEnum.prmPipeWallThickness
                        GetChangeParamText = "Wall Thickness"
                    Case ChangeParamsEnum.prmPipeModElasticity
                        GetChangeParamText = "Modulus of Elasticity"
                    Case ChangeParamsEnum.prmPipePoissonRatio
                        GetChangeParamText = "Poisson Ratio"
                    Case ChangeParamsEnum.prmPipeUserWavespeed
                        GetChangeParamText = "User Specified Wavespeed"
                    Case ChangeParamsEnum.prmPipeUserExtConvectionCoeff
                        GetChangeParamText = "Convection Coefficient External"
                    Case ChangeParamsEnum.prmPipeUserIntConvectionCoeff
                        GetChangeParamText = "Convection Coefficient Internal"
                    Case ChangeParamsEnum.prmPipeAnnularID
                        GetChangeParamText = "Cylindrical Annulus Outer Pipe ID"
                    Case ChangeParamsEnum.prmPipeAnnularOD
                        GetChangeParamText = "Cylindrical Annulus Inner Pipe OD"

                    ' Any ID not listed for pipes lands here, including every prmJct* value. A new
                    ' pipe parameter needs its own Case, or it will show this warning.
                    Case Else
                        GetChangeParamText = "Unknown Parameter - May be incompatible with Pipe Object Type"
                End Select
        End Select
    End Function

#End Region

End Module
