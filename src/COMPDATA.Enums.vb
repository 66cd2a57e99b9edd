Partial Module COMPDATA
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum ComponentTypeEnum
        node_Branch = 1
        node_Tank = 2
        node_FlowKnown = 3
        node_PressureKnown = 4
        node_AreaChange = 5
        node_Elbow = 6
        node_TeeWye = 7
        cmptypeValve = 8
        node_Valve = 8
        node_ControlValve = 9
        TCV = 9
        CONTROLVALVE = 9
        TypeControlValve = 9
        compJctControlValve = 9
        node_CheckValve = 10
        node_DeadEnd = 11
        node_Orifice = 12
        node_Venturi = 13
        node_Screen = 14
        node_HeatExch = 15
        node_Spray = 16
        node_Pump = 17
        JTPUMP = 17
        TypePump = 17
        compJctPump = 17
        node_HyGenComp = 20
        node_ReliefValve = 21
        node_ThreeWayValve = 27
        PCV = 9
    End Enum
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum jcttypesEnum
        TypeAllJunction = 1
        TypeReservoir = 2
        jcttypeControlValve = 9
        TypeControlValve = 9
        TypeValveCV = 9
        TypePRV = 9
        TypeCheckValve = 10
        TypeSpray = 16
        jcttypePump = 17
        TypePump = 17
        TypeReliefValve = 21
    End Enum
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum CompDataJctIndices
        JctType_ControlValve = 9
        JctType_Pump = 17
        JctType_Dummy = 101
        JctType_Riser = 102
    End Enum
    Public Enum enumParamTypes
        ptypTransVariable
    End Enum
    Public Enum CompDataEnum
        iJct_Energy
    End Enum
    Public Enum DataDisplayCategory
        Data_Orig
    End Enum
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum jcttypeEnum
        jcttypeFLOWKNOWN = 3
        jcttypeTEE = 7
        GravityLevelVlv = 8
        jctcheckvalve = 10
        branchflowknownPump = 17
        branchPumpSum = 17
        branchflowknownPumpmult = 17
        jctReliefValve = 21
        jcttypeBOUNDARY = 101
    End Enum
    Public Enum FlowType
        VOLUMETRICFLOW
        MASSFLOW
    End Enum
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum jTypeEnum
        jPump = 17
    End Enum
    Public Enum objectIndicesEnum
        objIndexPipeHTOutput
        objIndexPipeInternal
        objIndexPipeOptOutput
        objIndexPipeOutput
        objIndexPipeTransOutput
    End Enum
    Public Enum DBCategories
        gJunctionCosts
        gFlangeCosts
        gReliabilityCosts
        gJctRangeSetCosts
        gAddLossCosts
        gPipeCosts
        gPipeRangeSetCosts
    End Enum
    Public Enum JctOptimizeFlags
        Optimize
    End Enum
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum CompTypeEnum
        junctionTank = 2
        junctionExcessFlowValve = 8
        junctionCV = 9
        junctionPRV = 9
        junctionPSV = 9
        junctionFCV = 9
        junctionHXer = 15
        junctionPump = 17
    End Enum
    Public Enum valveStateEnum
        ccvClosed
        ccvOpen
        cReliefValveClosed
        cReliefValveOpen
    End Enum
    Public Enum JctSpecialCondEnum
        cvAlwaysClosed
    End Enum
    Public Enum Leg_Type
        LegTypeDeadend
    End Enum
    Public Enum valveClosingTypeENUM
        cvctOperatorSelected
    End Enum
    Public Enum valveTypeEnum
        cvtEnterExitPlug
        cvtExitRadial
        cvtEnterExitExit
    End Enum
    Public Enum valveCrackBlowdownPressureTypeEnum
        cvcbpPressure
    End Enum
    Public Enum optCoefficientlevelEnum
        CostNone
    End Enum
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum JunctionComponent
        jcBranch = 1
        jcDiversion = 1
        jcH2KReservoir = 2
        jcStorageTank = 2
        jcFlowKnown = 3
        jcPresKnown = 4
        jcContract = 5
        jcTeeSE = 7
        jcWye = 7
        jcValve = 8
        jcControlValve = 9
        jcCap = 11
        jcOrifice = 12
        jcHXtubes = 15
        jcHxShell = 15
        jcHXvessel = 15
        jcSpray = 16
        jcFan = 17
        jcPump = 17
        jcPumpDriver = 17
        jcGenJunc = 20
        jcReliefValve = 21
        jcSurgeTank = 24
        jcHyperion = 101
        jcInlet = 102
        jcReactor = 103
        jcStandard = 104
        jcSWVent = 105
    End Enum
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum JunctionType
        Branch = 1
        IsJunction = 1
        FixedSolverJunction = 1
        TANKJCT = 2
        Receiver = 113
        Tank = 2
        TankVolumeHgt = 2
        SPECIFIED_TANK = 2
        FlowBoundary = 3
        FlowKnown = 3
        FlowVar = 3
        IsMeterJct = 3
        PressureBoundary = 2 ' the property (pressure and temperature) boundary of SolveMod.ControlParameterAndLegs, a tank
        PressureKnown = 4
        AreaChange = 5
        Tee = 7
        Valve = 8
        ValveType = 8
        RelValve = 114
        ValveL = 8
        MCVJCT = 9
        PSVJCT = 9
        TCVJCT = 9
        FCVJCT = 9
        PRVJCT = 9
        REGULATOR = 9
        JControlValve = 9
        ControlValve = 9
        CheckValve = 10
        Orifice = 12
        HEATEXJCT = 15
        HeatExchanger = 15
        SprayHead = 16
        Spray = 16
        PUMPJCT = 17
        JPump = 17
        Pump = 17
        GeneralPen = 20
        ReliefValve = 21
        REGJCT = 101
        TransientBoundary = 102
        Source = 103
        PipePen = 104
        None = 105
        PowerSupply = 106
        DistBus = 107
        GSCGoalGroupMaxMin = 108
        GSCGoalGroupSum = 109
        JctTypePipe = 110
        SPECIFIED_FLOW = 111
        REAL_GAS_COMPRESSIBLE = 112
    End Enum
    ' Indices of a control valve's control transients in its TransientData: ControlValveForm.LoadControlValveData.vb loads
    ' transient 0 into the first grid and repeat box and 1 into the second; ControlValveForm.ArrangeAndTransferTransient.vb's arms for
    ' 2 and 3 are the failure transients.
    Public Enum JctInfo
        InletControlTransIndex = 0
        OutletControlTransIndex = 1
    End Enum
End Module
