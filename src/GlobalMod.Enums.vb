Partial Module GlobalMod
    Public Enum UnitsGroupEnum
        HPGroup
    End Enum
    Public Enum PressTypeEnum
        PressType
    End Enum
    Public Enum slrViscosityModelEnum
        slurryViscNotSet
    End Enum
    Public Enum ShowItemFlag
        ShowNum
        ShowName
        ShowSize
        ShowScheduleFlag
    End Enum
    Public Enum eDisplayControlLevels
        Student
    End Enum
    Public Enum typeEnum
        typePump
        typeReliefValve
        typeMisc
        typeQCV
        typeRegulatingTCV
        typeRegulatingPCV
        typeHEX
        typeTank
    End Enum
    Public Enum archivevalOutputParamEnum
        archivevalPFTemperature
        archivevalPFDP
        archivevalPFDPF
        archivevalPFTauWallInst
        archivevalPFTauWallSS
        archivevalPFTauWallTC
        archivevalJFTotalFluidToEnv
        archivevalJFTemperature
    End Enum
    Public Enum speccond
        special_FXDCMP_Virtual
    End Enum
    Public Enum gscObjectEnum
        gscDiameter
        gscPipe
    End Enum
    Public Enum jcttypeEnum
        jcttypeBranch
        jcttypeDeadEnd
        jcttypeDOLEndUp
        jcttypeVapInDown
        jcttypeSpray
        jcttypeCtrlVlv
        jcttypeReliefVlv
        jcttypeVlv3Way
        jcttypeVlv
        jcttypeElbow
        jcttypeBndry
        jcttypePump
        jcttypeTank
        PumpTyp
        CvTyp
        ReservTyp
        CtrlValvTyp
        jctSPRAY
    End Enum
    Public Enum pipeFrictionTypeEnum
        userSpecified
    End Enum
    Public Enum pipeInsulationGeometryTypeEnum
        externalResistance
    End Enum
    Public Enum pipeHeatTransferModelTypeEnum
        Buried
    End Enum
    Public Enum eJunctionType
        VFD
        More
        Noding
        Pressure
        Reservoir
        Valve
        ReliefValve
        FlowControl
        Spray
        Boundary
        Thermal
        Pump
        FCV
        CV
        CTRLVALVE
        ModifiedTee
        Source
        PumpSourceTank
        HighPointVacuumReliefSystem
        RenewableHeatExchanger
        ReliefValveDischargeMixingJct
        ModifiedYJct
        ModifiedXJct
    End Enum
    Public Enum DBCategoryEnum
        dbcategorycustompump
        dbcategoryEngineering
        dbcategoryEnergyCost
        Imported_dataDB
        Cost_dataDB
        Cost
    End Enum
    Public Enum discrcostEnum
        discrcostNextHigherCost
    End Enum
    Public Enum relvalvelossEnum
        relvalvelossPressureLossCurve
    End Enum
    Public Enum lossktypeEnum
        lossktypeLoss3
        lossktypeNothing
        lossktypeQuadratic
        lossktypeLinear
        lossktypepipes
        lossktypeTable
        lossktypeSum
        lossktypeReliefValve
    End Enum
    Public Enum pflowtypeEnum
        pflowtypeVolume
    End Enum
    Public Enum eHeatTransferModels
        ePipeHeatTransferCalculations
        eExternalTempHeatTransfer
        ePulpTPipeWallHeatTransfer
        ePipeWallRegionHeatTransfer
    End Enum
    Public Enum eSolutionStatus
        ePressureFlowProblemFailed
        eHeatTransferProblemFailed
        eHeatTransferDidNotConverge
    End Enum
    Public Enum ePipeOutputVariables
        evHeatFluxBasedOnID
        evHeatRateBasedOnID
        eTotalHeatRateBasedOnID
        eTotalFilmHeatRateBasedOnID
        evHeatFlux
        evHeatRate
    End Enum
    Public Enum ValveTypeEnum
        ValveLossMethod_Cv
        ValveLossMethod_Kv
        ValveLossMethod_KNoValve
    End Enum
    Public Enum BaseObjTypeEnum
        BaseObjJctFlowKnown
        BaseObjJctPump
        BaseObjJctControlValve
        BaseObjJctBranch
    End Enum
    Public Enum PumpResultsEnum
        PumpSpecifyHead
    End Enum
    Public Enum ValveResultsEnum
        ValveControlValve
    End Enum
    Public Enum ValveLossTypeEum
        LtypeTableKV_Cv
        LtypeKvFactor
        LtypeReliefVentSilencer_RuptureDisk
        LtypeReliefVentSilencer_SpringOpen
    End Enum
    Public Enum JunctionSpecialConditionEnum
        JctCal_Closed
    End Enum
    Public Enum SpecialOutputIndexEnum
        SpecZeroFlowCondition
        SpecZeroValue
    End Enum
    Public Enum jctvalvetypeEnum
        RELIEF_DIRECT_BACKPRESS_SOLVER
        RELIEF_DIRECT_BACKPRESS_INPUT
    End Enum
    Public Enum JctValveModelStatusEnum
        jctvalvestatusCONTROLDP_FOR_FULLY_OPEN
        jctvalvestatusCONTROLDP
    End Enum
    Public Enum SpecialLossCoefficientTypes
        Rejunction
        Contraction
        Expansion
    End Enum
    Public Enum heattransferEnum
        rohsenWall
        HTTDPS
        rohsenAverage
        rohsenBulk
        HEATMODEL_ADIABATIC
    End Enum
    Public Enum DatabaseSourceTypeEnum
        Database_AFTStandard
        Database_RefProp
        Database_Chempak
        Database_ASME
    End Enum
    Public Enum specwinReferenceEnumeration
        specwinCLReference
    End Enum
    Public Enum specwinTemperatureOrEnthalpy
        specwinTemperature
        specwinEnthalpy
    End Enum
    Public Enum specwinOptimize
        specwinOptimizeNone
        specwinOptimizeCostReportOnly
        specwinOptimizeAll
    End Enum
    Public Enum specwinShowNameNumEnum
        specwinShowNumbers
        specwinShowNames
        specwinShowNamesAndNumbers
    End Enum
    Public Enum specwinIconSize
        specwinIconSize200
        specwinIconSize150
        specwinIconSize100
        specwinIconSize75
        specwinIconSize50
        specwinIconSize25
    End Enum
    Public Enum specwinJunctionSubType
        specwinPRVJct
        specwinTransitionJct
        specwinTankJct
    End Enum
    Public Enum specwinFormsEnum
        specwinTank
    End Enum
    Public Enum venturilossTypeEnum
        venturilosstypeCd
        venturilosstypeK
        venturilosstypeResistance
    End Enum
    Public Enum longbaseareaEnum
        longbaseareaPipeArea
        longbaseareaLongUserInput
    End Enum
    Public Enum objsubtypesEnum
        jctsubtypeBase
    End Enum
    Public Enum lossTypeEnum
        losscd
        lossKminor
        lossKcenterline
        lossCurve
        SPRAY_VALVE
        HEAD_LOSS
    End Enum
    Public Enum PumpCurveTypeEnum
        CUBIC
    End Enum
End Module
