Partial Module COMPDATA
    Public Enum ComponentTypeEnum
        cmptypeValve
    End Enum
    Public Enum jcttypesEnum
        jcttypePump
        jcttypeControlValve
    End Enum
    Public Enum CompDataJctIndices
        JctType_Pump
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
    End Enum
    Public Enum FlowType
        VOLUMETRICFLOW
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
    End Enum
End Module
