Partial Class CJctCommon
    Public Enum PumpTypeEnum
        Impeller
    End Enum
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum JctTypeEnum
        branch = 1
        jncJunction = 1
        jncBranch = 1
        jBranchJct = 1
        Reservoir = 2
        jcttypeTNK = 2
        jTankJct = 2
        flowKnown = 3
        jcttypeJEF = 3
        jFlowKnownJct = 3
        pressureKnown = 4
        jPresKnownJct = 4
        areaChange = 5
        jAreachangeJct = 5
        jElbowJct = 6
        teeWye = 7
        jTeeWyeJct = 7
        valve = 8
        jValveJct = 8
        ctrlValve = 9
        jcttypeCONTROLVALVE = 9
        jncControlValve = 9
        jControlValveJct = 9
        checkValve = 10
        jCheckvalveJct = 10
        jDeadEndJct = 11
        jOrificeJct = 12
        jVenturiJct = 13
        jScreenJct = 14
        jHeatExchJct = 15
        spray = 16
        jcttypeNZL = 16
        jSprayJct = 16
        pump = 17
        jcttypePUMP = 17
        jncPump = 17
        jPumpJct = 17
        genComp = 20
        jcttypeGEN = 20
        jGenericCompJct = 20
        reliefValve = 21
        jReliefValveJct = 21
        gasAccumulator = 22
        surgeTank = 24
        vacComp = 25
        jSeparatorJct = 26
        jThreeWayValveJct = 27
        noJctType = 101
        Endcap = 102
        wsLabel = 103
        jcttypeHLE = 104
        jcttypeLRG = 105
        jcttypeHTR = 106
        jcttypeVUP = 107
        jcttypeSGP = 108
    End Enum
    Public Enum CopyToObjEnum
        copyFormToObjGen
        copyFormToObjKeepOutput
    End Enum
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum JunctionTypeEnum
        jtTRINARYSPLIT = 1
        jtBINARYSPLIT = 1
        BRANCH = 1
        TANK = 2
        FLOW_KNOWN = 3
        PRESSURE_KNOWN = 4
        AREA_CHANGE = 5
        ELBOW = 6
        TEE_AND_WYE = 7
        VALVE = 8
        CONTROL_VALVE = 9
        CHECK_VALVE = 10
        DEAD_END = 11
        ORIFICE = 12
        VENTURI = 13
        SCREEN_LOSS = 14
        HEAT_EXCH = 15
        jtSPRAY = 16
        SPRAY = 16
        PumpType = 17
        jtPUMP = 17
        JunctionTypePump = 17
        PUMP = 17
        GENCOMP = 20
        RELIEF_VALVE = 21
        SEPARATOR_JCT = 26
        THREE_WAY_VALVE = 27
        CVType = 101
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
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum jnctypeEnum
        jTypeFlowSplit = 1
        jTypeControlValve = 9
        jTypePump = 17
        jTypeExit = 101
        jTypeSource = 102
    End Enum
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum JunctionTypes
        TeeWye = 7
    End Enum
    Public Enum ShowOnWorkspaceEnum
        JctNodeHiddenButOnList
        JctNodeMustDeleteFromGoDocument
    End Enum
End Class
