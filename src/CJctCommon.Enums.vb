Partial Class CJctCommon
    Public Enum PumpTypeEnum
        Impeller
    End Enum
    Public Enum JctTypeEnum
        vacComp
        surgeTank
        noJctType
        gasAccumulator
        reliefValve
        areaChange
        branch
        checkValve
        ctrlValve
        Endcap
        flowKnown
        genComp
        pressureKnown
        pump
        Reservoir
        spray
        teeWye
        valve
        wsLabel
        jcttypeCONTROLVALVE
        jcttypePUMP
        jncJunction
        jncPump
        jncControlValve
        jncBranch
        jcttypeTNK
        jcttypeHLE
        jcttypeJEF
        jcttypeLRG
        jcttypeNZL
        jcttypeGEN
        jcttypeHTR
        jcttypeVUP
        jcttypeSGP
        jAreachangeJct
        jBranchJct
        jCheckvalveJct
        jControlValveJct
        jDeadEndJct
        jElbowJct
        jFlowKnownJct
        jGenericCompJct
        jHeatExchJct
        jOrificeJct
        jPresKnownJct
        jPumpJct
        jReliefValveJct
        jTankJct
        jScreenJct
        jSeparatorJct
        jSprayJct
        jTeeWyeJct
        jThreeWayValveJct
        jValveJct
        jVenturiJct
    End Enum
    Public Enum CopyToObjEnum
        copyFormToObjGen
        copyFormToObjKeepOutput
    End Enum
    Public Enum JunctionTypeEnum
        PumpType
        CVType
        jtTRINARYSPLIT
        jtBINARYSPLIT
        jtSPRAY
        jtPUMP
        JunctionTypePump
        AREA_CHANGE
        BRANCH
        CHECK_VALVE
        CONTROL_VALVE
        DEAD_END
        ELBOW
        FLOW_KNOWN
        GENCOMP
        HEAT_EXCH
        ORIFICE
        PRESSURE_KNOWN
        PUMP
        RELIEF_VALVE
        SEPARATOR_JCT
        SCREEN_LOSS
        SPRAY
        TANK
        TEE_AND_WYE
        THREE_WAY_VALVE
        VALVE
        VENTURI
    End Enum
    Public Enum specialsolverEnum
        specialsolverSPECIFIED_FLOW
        specialsolverBYPASS
        specialsolverSPECIFIED_PRESSURE
    End Enum
    Public Enum modelStatusEnum
        STATUS_ALONEDELETED
        STATUS_ALONEADDED
    End Enum
    Public Enum ComponentType
        jctPBV
    End Enum
    Public Enum jnctypeEnum
        jTypeFlowSplit
        jTypeControlValve
        jTypeExit
        jTypePump
        jTypeSource
    End Enum
    Public Enum JunctionTypes
        TeeWye
    End Enum
    Public Enum ShowOnWorkspaceEnum
        JctNodeHiddenButOnList
        JctNodeMustDeleteFromGoDocument
    End Enum
End Class
