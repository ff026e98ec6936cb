'MODULE TITLE:   Common Structures
'DESCRIPTION:    Types shared by the junction and model code.
Partial Module CommonStructures

    ' Component codes of the junction types; each has the value of its GlobalMod.JunctionTypeEnum
    ' member, so a junction type number can be compared with them directly.
    Public Enum CompTypes
        BRCH = JunctionTypeEnum.BRANCH
        TANK = JunctionTypeEnum.TANK
        FLNG = JunctionTypeEnum.FLOW_KNOWN
        PNKN = JunctionTypeEnum.PRESSURE_KNOWN
        ACHG = JunctionTypeEnum.AREA_CHANGE
        ELBO = JunctionTypeEnum.ELBOW
        TEWY = JunctionTypeEnum.TEE_AND_WYE
        VALV = JunctionTypeEnum.VALVE
        CTLV = JunctionTypeEnum.CONTROL_VALVE
        CHKV = JunctionTypeEnum.CHECK_VALVE
        DEAD = JunctionTypeEnum.DEAD_END
        ORIF = JunctionTypeEnum.ORIFICE
        VENT = JunctionTypeEnum.VENTURI
        SCRN = JunctionTypeEnum.SCREEN_LOSS
        HEXG = JunctionTypeEnum.HEAT_EXCH
        SPRY = JunctionTypeEnum.SPRAY
        PUMP = JunctionTypeEnum.PUMP
        GENC = JunctionTypeEnum.GENCOMP
        RLFV = JunctionTypeEnum.RELIEF_VALVE
        SEPM = JunctionTypeEnum.SEPARATOR_JCT
        TWVL = JunctionTypeEnum.THREE_WAY_VALVE
    End Enum

End Module
