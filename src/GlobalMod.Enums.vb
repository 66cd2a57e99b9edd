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
    ' Junction types (indexes of COMPDATA.NumberOfComponentTypes) whose counts size the output file's
    ' sections; the output writer writes tags for pumps (17), heat exchangers (15), tanks (2), the valves
    ' 8, 9, 10 and 21, and type 27 twice.
    Public Enum typeEnum
        typePump = 17
        typeReliefValve = 27
        typeMisc = 21
        typeQCV = 10
        typeRegulatingTCV = 8
        typeRegulatingPCV = 9
        typeHEX = 15
        typeTank = 2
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
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum jcttypeEnum
        jcttypeBranch = 1
        jcttypeTank = 2
        jcttypeElbow = 6
        jcttypeVlv = 8
        jcttypeCtrlVlv = 9
        CtrlValvTyp = 9
        jcttypeDeadEnd = 11
        jcttypeSpray = 16
        jctSPRAY = 16
        jcttypePump = 17
        PumpTyp = 17
        jcttypeReliefVlv = 21
        jcttypeVlv3Way = 27
        jcttypeDOLEndUp = 101
        jcttypeVapInDown = 102
        jcttypeBndry = 103
        CvTyp = 104
        ReservTyp = 105
    End Enum
    Public Enum pipeFrictionTypeEnum
        userSpecified
    End Enum
    Public Enum pipeInsulationGeometryTypeEnum
        externalResistance = 1 ' ResistanceTypeEnum.External, the value of the same combo
    End Enum
    Public Enum pipeHeatTransferModelTypeEnum
        Buried
    End Enum
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum eJunctionType
        Reservoir = 2
        Pressure = 4
        ModifiedTee = 7
        Valve = 8
        FlowControl = 9
        FCV = 9
        CV = 9
        CTRLVALVE = 9
        Thermal = 15
        RenewableHeatExchanger = 15
        Spray = 16
        Pump = 17
        PumpSourceTank = 17
        ReliefValve = 21
        ReliefValveDischargeMixingJct = 21
        HighPointVacuumReliefSystem = 25
        VFD = 101
        More = 102
        Noding = 103
        Boundary = 104
        Source = 105
        ModifiedYJct = 106
        ModifiedXJct = 107
    End Enum
    ' Database categories. The names it shares with CDatabaseObject.dbcategoryEnum take that enum's numbers
    ' (engineering 1, cost 2, energy cost 5), as the databases store them; the others follow.
    Public Enum DBCategoryEnum
        dbcategoryEngineering = 1
        Cost = 2
        Cost_dataDB = 2
        dbcategoryEnergyCost = 5
        Imported_dataDB = 6
        dbcategorycustompump = 7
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
    ' The values are the ones the literal tests in the solver read (DatabaseSource = 1 user fluids,
    ' 2 Chempak, 4 steam, 6 REFPROP, SOLVMOD2.FLDSonicAreaKFactor.vb, SOLVMOD2.CompressorDP.vb, CScenario.BuildSysPropsArchives.vb).
    Public Enum DatabaseSourceTypeEnum
        Database_AFTStandard = 1
        Database_RefProp = 6
        Database_Chempak = 2
        Database_ASME = 4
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
        pipeSprayLinear = 6
    End Enum
    Public Enum PumpCurveTypeEnum
        CUBIC
    End Enum
    ' Reduced-port valve types: the value of the CMB_RedPortType item. ValveForm.ValveSourceBaseDiameter.vb names them by valve
    ' (redport*) and ValveForm.InfoButtonsAndRedPortK.vb by their Crane figures (RedPort_*); both follow the order of
    ' CJctValve.RedPortTypeEnum (gate 0-1, globe 2-3, angle 4-6, lift check 7-8, stop check 9-14, ball 15,
    ' plug 16-18), the figures in ascending order.
    Public Enum RedPortTypeEnum
        redportGate1 = 0
        redportGate2 = 1
        redportGlobe1 = 2
        redportGlobe2 = 3
        redportAngle1 = 4
        redportAngle2 = 5
        redportAngle3 = 6
        redportBallValve = 15
        redportPlug1 = 16
        redportPlug2 = 17
        redportPlug3 = 18
        RedPort_1 = 0
        RedPort_2 = 1
        RedPort_3_4_6_7 = 2
        RedPort_5 = 3
        RedPort_8_9 = 4
        RedPort_10_11 = 5
        RedPort_12_13 = 6
        RedPort_14_15 = 7
        RedPort_16_17 = 8
        RedPort_18_19 = 9
        RedPort_20_21_22_23_24 = 10
        RedPort_25_26_27 = 11
        RedPort_28_29 = 12
        RedPort_30_31 = 13
        RedPort_32_33 = 14
        RedPort_46_47 = 15
        RedPort_55 = 16
        RedPort_56 = 17
        RedPort_57 = 18
    End Enum
End Module
