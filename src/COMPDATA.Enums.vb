Partial Module COMPDATA
    Public Enum ComponentTypeEnum
        cmptypeValve
        node_AreaChange
        node_Branch
        node_CheckValve
        node_ControlValve
        node_DeadEnd
        node_Elbow
        node_FlowKnown
        node_HyGenComp
        node_HeatExch
        node_Orifice
        node_PressureKnown
        node_Pump
        node_ReliefValve
        node_Screen
        node_Spray
        node_Tank
        node_TeeWye
        node_ThreeWayValve
        node_Valve
        node_Venturi
        JTPUMP
        TCV
        PCV
        CONTROLVALVE
        TypeControlValve
        TypePump
        compJctPump
        compJctControlValve
    End Enum
    Public Enum jcttypesEnum
        jcttypePump
        jcttypeControlValve
        TypePump
        TypeCheckValve
        TypeReliefValve
        TypeControlValve
        TypeAllJunction
        TypeSpray
        TypeReservoir
        TypeValveCV
        TypePRV
    End Enum
    Public Enum CompDataJctIndices
        JctType_Pump
        JctType_Dummy
        JctType_Riser
        JctType_ControlValve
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
    Public Enum jcttypeEnum
        jcttypeTEE
        jcttypeBOUNDARY
        jcttypeFLOWKNOWN
        jctcheckvalve
        jctReliefValve
        branchflowknownPump
        branchPumpSum
        branchflowknownPumpmult
        GravityLevelVlv
    End Enum
    Public Enum FlowType
        VOLUMETRICFLOW
        MASSFLOW
    End Enum
    Public Enum jTypeEnum
        jPump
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
    Public Enum CompTypeEnum
        junctionPump
        junctionCV
        junctionExcessFlowValve
        junctionPRV
        junctionPSV
        junctionFCV
        junctionHXer
        junctionTank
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
    Public Enum JunctionComponent
        jcCap
        jcBranch
        jcContract
        jcControlValve
        jcDiversion
        jcFan
        jcFlowKnown
        jcGenJunc
        jcH2KReservoir
        jcHXtubes
        jcHxShell
        jcHXvessel
        jcHyperion
        jcInlet
        jcOrifice
        jcPresKnown
        jcPump
        jcPumpDriver
        jcReactor
        jcReliefValve
        jcSpray
        jcStandard
        jcStorageTank
        jcSurgeTank
        jcSWVent
        jcTeeSE
        jcValve
        jcWye
    End Enum
    Public Enum JunctionType
        PUMPJCT
        REGJCT
        MCVJCT
        PSVJCT
        TCVJCT
        FCVJCT
        PRVJCT
        HEATEXJCT
        TANKJCT
        FlowBoundary
        Branch
        PressureBoundary
        TransientBoundary
        Valve
        REGULATOR
        SprayHead
        ValveType
        JPump
        JControlValve
        AreaChange
        CheckValve
        ControlValve
        RelValve
        Receiver
        FlowKnown
        FlowVar
        HeatExchanger
        Source
        Orifice
        PressureKnown
        Pump
        ReliefValve
        Tank
        TankVolumeHgt
        Spray
        Tee
        GeneralPen
        PipePen
        ValveL
        None
        PowerSupply
        DistBus
        GSCGoalGroupMaxMin
        GSCGoalGroupSum
        JctTypePipe
        IsJunction
        IsMeterJct
        FixedSolverJunction
        SPECIFIED_TANK
        SPECIFIED_FLOW
        REAL_GAS_COMPRESSIBLE
    End Enum
End Module
