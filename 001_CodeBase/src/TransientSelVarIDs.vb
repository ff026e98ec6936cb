''' <summary>
''' Parameter IDs of the transient solver's selected-variable output, one enum for pipe results and
''' one for junction results. The graph functions pick each parameter's unit conversion by these IDs.
''' </summary>
Friend Enum TransPipeSelVarIDEnum
    HGLUp = 1
    HGLDwn = 2
    TempUp = 3
    TempDwn = 4
    TempAbsAvg = 5
    BoundInsideTemp = 6
    Teta = 7
    InnerRadiusTempProfile = 8
    HeatCap = 9
    ElevUp = 10
    ElevDwn = 11
    HL = 12
    FricLossPipe = 13
    CurElev = 14
    MassFlowUp = 15
    MassFlowDwn = 16
    MassFlow = 17
    MassUp = 18
    MassDwn = 19
    Mass = 20
    LiquidMass = 21
    VaporMass = 22
    FlowUp = 23
    FlowDwn = 24
    FlowPipe = 25
    VolUp = 26
    VolDwn = 27
    Volume = 28
    PresSteamDensityUp = 29
    PresSteamDensityDwn = 30
    IntUP = 31
    IntDwn = 32
    FlowVeloUp = 33
    FlowVeloDwn = 34
    PresWaveVeloSteamUp = 35
    BoundSurroundVel = 36
    PipeVolume = 37
    LiquidCp = 38
    FTP = 39
    BoundaryCondFraction = 40
    LeftRight = 41
    Injector = 42
    SlopePipeDwn = 43
    VolFlow = 44
    PLossCoef = 45
End Enum

Friend Enum TransJuncSelVarIDEnum
    EfficPump = 1
    ControlSignal = 2
    ASD_pump = 3
    MOV = 4
    PumpFlowOut = 5
    CheckValve = 6
    BranchVlvXFlow = 7
    Pressure_Reduction_Valve = 8
    Flow_Control_Valve = 9
    Surge_tank_mass = 10
    ATmv2_mass = 11
    ATbig_mass = 12
    ATsmall_mass = 13
    FlowIntoAT = 14
    Vacuum_Liq_vol = 15
    VacuumLiquidMoveable = 16
    VacuumLiquidDischarge = 17
    ASD_Red_Lin = 18
    FlowOut_Surge_Tank = 19
    FlowOutAT = 20
    PumpFlowIn = 21
    MOV_Red_Lin = 22
    FCV_Red_Lin = 23
    PRV_Red_Lin = 24
    FlowOutRisHole = 25
    SurgeTankVol = 26
    ATsmall_vol = 27
    ATbig_vol = 28
    ATmv2_vol = 29
    VacuumLiquidVol = 30
    VacuumLiquidMoveableVol = 31
    VacuumLiquidDischargeVol = 32
    VacuumAirVaporVol = 33
    VacuumAirVaporMoveableVol = 34
    FlowInRisHole = 35
    RisHoleVol = 36
    Surge_Tank_hgt = 37
    Vacuum_Liq_ht = 38
    ATbig_hgt = 39
    ATsmall_hgt = 40
    Floor_height = 41
    ATmv2_hgt = 42
    X_value = 43
    Dist_above_nozzle = 44
    RisHoleBottomElev = 45
    deltaKistheHGL = 46
    WaterDepthKorMCorrect = 47
    WaterDepthKorMUpdate = 48
    HGLout = 49
    HGLinput = 50
    AT_Cv = 51
    ATbig_Cv = 52
    ATsmall_Cv = 53
    ZetaTotal = 54
    Performance_Zeta = 55
    Model_TOR = 56
    CDTotalForTank = 57
    CDTotalForFilter = 58
    DamperOpenPercent = 59
    HVD_PercentOpen = 60
    IntOut = 61
    ASD_VelSpeed = 62
    PumpVelSpeed = 63
    ATmv2_vacuum_press = 64
    ATmv2_liquid_press = 65
    ATmv2_use_vapor_pressure = 66
    ATmv2_vaporpress = 67
    ATmv2_hf = 68
    ATmv2_hi = 69
    FlowFromRisHole = 70
    deltaMRisHole = 71
    FlowIntoSUrgeTank = 72
    PumpFlowOut_LiquidPumpStation = 73
    VelocityIn = 74
    VelocityOut = 75
    ATmv2_vacuum_head = 76
    ATmv2_liquid_head = 77
    ATmv2_vapor_head = 78
    ProjSurgeAbove = 79
    ProjSurgeBelow = 80
    RisHoleFThead = 81
    ATmv2_change_press = 82
    ATmv2_vent_press_change = 83
    ATmv2_adjusted_press = 84
    PumpVelPower = 85
    PumpVelTorque = 86
    ASD_Torque = 87
    Temp_In = 88
    Temp_Out = 89
    Temperature = 90
    Pres_Vap_Density = 91
    VacuumLiquidDensity = 92
    VacuumLiquidMoveableDensity = 93
    Enthalpy = 94
    INTInput = 95
End Enum

''' <summary>
''' Parameter IDs of a junction's transient output that the transient graph series tell apart:
''' the pressure-like ones get the ambient-pressure (gauge) conversion, the velocity and content
''' ones are drawn as read. Numbered on from TransJuncSelVarIDEnum so that no selected-variable ID
''' is taken for one of them.
''' </summary>
Friend Enum TransientOutputJunctionParameterIds
    pBubbleParam = 96
    pXAvgParam = 97
    pPressureParam = 98
    fluidViscosityParam = 99
    massFractionEnthalpyParam = 100
    massFractionSoluteParam = 101
    ArtificialViscosityParam = 102
    InterfaceEnergyExchangeParam = 103
    InterfaceMassExchangerParam = 104
    NetHeatLoadParam = 105
    bubbleVelParam = 106
    liquidContentParam = 107
    liquidVelParam = 108
    vaporVelParam = 109
    ReportedVelParam = 110
    MicroVelParam = 111
End Enum

''' <summary>
''' Parameter IDs of a pipe's transient output that get the ambient-pressure (gauge) conversion,
''' numbered on from TransPipeSelVarIDEnum so that no selected-variable ID is taken for one of them.
''' </summary>
Friend Enum TransientOutputPipeParameterIds
    pInParam = 46
    pOutParam = 47
End Enum

''' <summary>
''' Integer (flag) parameter IDs of a pipe's transient output, numbered on from
''' TransientOutputPipeParameterIds so that one ParameterID names one of them only.
''' </summary>
Friend Enum TransientOutputPipeIntegerParameterIds
    laminarFlowParam = 48
End Enum
