' Constants that the code of JUNCTION uses.
Partial Module JUNCTION
    ' Item data for a list entry that carries none.
    Friend Const LIST_NOITEMDATA As Integer = -1
    ''' <summary>
    ''' Index 0 among the database field selectors; DATABASE_FLDEnergyCostImport below takes index
    ''' 1, so the two are adjacent positions.
    ''' </summary>
    Friend Const DATABASE_FLDCostImport As Integer = 0
    Private Const DATABASE_FLDEnergyCostImport As Integer = 1
    ' Types that no junction has (JctType is 1 or more).
    Private Const COMPTYPE_ENERGYJUNCTION As Integer = -1
    ''' <summary>
    ''' The cost junction type is -2 and the energy junction type is -1. Both are negative, so
    ''' neither can equal a real JctType, and they stay distinct from each other.
    ''' </summary>
    Private Const COMPTYPE_COSTJUNCTION As Integer = -2
    ''' <summary>
    ''' A service duration equal to -1 counts as having no defined value.
    ''' </summary>
    Private Const SERVDUR_UNDEFINEDVALUE As Integer = -1
    ''' <summary>
    ''' The loss method selectors run from 0 to 3 in the order Colebrook, user K loss, CV, KV. A
    ''' stored selector outside 0..3 matches none of them.
    ''' </summary>
    Private Const JLOSS_COLEBROOK As Integer = 0
    Private Const JLOSS_USERKLOSS As Integer = 1
    Private Const JLOSS_CV As Integer = 2
    Private Const JLOSS_KV As Integer = 3
    ' As GlobalMod.FlowTypeEnum: volume, mass, velocity, Reynolds.
    Private Const FLOWTYPE_VOLUMETRIC As Integer = 0
    Private Const FLOWTYPE_MASS As Integer = 1
    Private Const FLOWTYPE_VELOCITY As Integer = 2
    Private Const FLOWTYPE_REYNOLDS As Integer = 3
    ' The event types as GlobalMod.eventEnum numbers them.
    Private Const eventPressureS As Integer = GlobalMod.eventEnum.eventStaticPressure
    Private Const eventPressureT As Integer = GlobalMod.eventEnum.eventStagPressure
    Private Const eventVolumeFlow As Integer = GlobalMod.eventEnum.eventVolFlow
    Private Const eventCompressorSpeed As Integer = GlobalMod.eventEnum.eventPumpSpeed
    Private Const eventCheck As Integer = GlobalMod.eventEnum.eventCheckValve
    Private Const eventRelief As Integer = GlobalMod.eventEnum.eventReliefValve
    Private Const eventControl As Integer = GlobalMod.eventEnum.eventControlValve
    Private Const eventPressureSDiff As Integer = GlobalMod.eventEnum.eventJctDiffPress
    Private Const eventPressureTDiff As Integer = GlobalMod.eventEnum.eventJctDiffStagPress
    Private Const eventHGLDiff As Integer = GlobalMod.eventEnum.eventJctDiffHGL
    Private Const eventEGLDiff As Integer = GlobalMod.eventEnum.eventJctDiffEGL
    Private Const eventPressureSBetween As Integer = GlobalMod.eventEnum.eventPipeDiffPress
    Private Const eventPressureTBetween As Integer = GlobalMod.eventEnum.eventPipeDiffStagPress
    Private Const eventHGLBetween As Integer = GlobalMod.eventEnum.eventPipeDiffHGL
    Private Const eventEGLBetween As Integer = GlobalMod.eventEnum.eventPipeDiffEGL
    Private Const eventSprayDischarge As Integer = GlobalMod.eventEnum.eventSprayOutflow
    Private Const eventTankPressure As Integer = GlobalMod.eventEnum.eventReservoirSurfacePressure
    Private Const eventReservoirSurface As Integer = GlobalMod.eventEnum.eventReservoirGradeline
    Private Const eventReservoirHeight As Integer = GlobalMod.eventEnum.eventReservoirLiquidHeight
    Private Const eventReservoirVolume As Integer = GlobalMod.eventEnum.eventReservoirLiquidVolume
    Private Const eventVOPercent As Integer = GlobalMod.eventEnum.eventValvePercentOpen
    Private Const eventCV As Integer = GlobalMod.eventEnum.eventValveCv
    Private Const eventKV As Integer = GlobalMod.eventEnum.eventValveKv
    Private Const eventMulti As Integer = GlobalMod.eventEnum.eventMultiCondition
    ''' <summary>
    ''' The value 17 is a literal rather than a GlobalMod.JunctionTypeEnum member, so it stays fixed
    ''' if that enum is renumbered.
    ''' </summary>
    Private Const CTYP_COMPFAN As Integer = 17
    ''' <summary>
    ''' The check, relief, control and spray types follow GlobalMod.JunctionTypeEnum directly.
    ''' </summary>
    Private Const CTYP_CHECK As Integer = GlobalMod.JunctionTypeEnum.CHECK_VALVE
    Private Const CTYP_RELIEF As Integer = GlobalMod.JunctionTypeEnum.RELIEF_VALVE
    Private Const CTYP_CONTROL As Integer = GlobalMod.JunctionTypeEnum.CONTROL_VALVE
    Private Const CTYP_SPRAYDISCHARGE As Integer = GlobalMod.JunctionTypeEnum.SPRAY
    ' Junction type numbers of GlobalMod.JunctionTypeEnum, as NumberOfComponentTypes counts them.
    Private Const CTYP_TANK As Integer = GlobalMod.JunctionTypeEnum.TANK
    ''' <summary>
    ''' The values 5 and 27 are literals, like CTYP_COMPFAN, and do not follow
    ''' GlobalMod.JunctionTypeEnum.
    ''' </summary>
    Private Const CTYP_PIPEAREA As Integer = 5
    Private Const CTYP_TRACKVALVE As Integer = 27
End Module
